' Configures the layout of accounts-payable vendor checks in a report wizard form and saves it as
' a report definition. On load it links the check-layout and height fields for shared validation,
' then FormLoadedDataView fetches the view group and field list. Field and group picks on the
' wizard tabs go through AddField, which reads the report-grid row captured in
' rowMainReportGridActiveRow. Saving and importing both run ChecksDataSaveExecute. It rebuilds the
' check-face fields and stub sections in separate datasets, then passes them to the
' AccountsPayable business object. The save path reads and advances the shared fields
' mstrFrozenSectionName, mintWizardSectionKey and mintReportKey.
Option Compare Text
Option Explicit On 
Option Strict On

Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU.LookUpValues
Imports DataDynamics.ActiveReports

''' <summary>
''' Check-specific variant of the report wizard; most of its overrides delegate to inherited Checks*
''' helpers and add only the check layout rules.
''' </summary>
Public Class frmApCheckSetup

#Region "Variables' Declarations"

    ''' <summary>
    ''' Group description treated as the invoice group: it cannot be added again as a sort group, it
    ''' always shows expanded, and it anchors the trimming of later sections on save.
    ''' </summary>
    Protected mstrInvoiceGroup As String = "vglCheckDetails.InvoiceNumber"

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The control setup here must come before FormLoadedDataView loads data, so the controls are
    ''' wired before any values reach them.
    ''' </summary>
    Private Sub frmApCheckSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtReportName.Tag = WizardType
        suEntryIDSearch.Tag = txtReportName.Tag
        tpChecks.Tab.Visible = True
        ' Binds the check panel's controls to the main data group so its text boxes read and write
        ' the edited report row.
        SetBusinessLayer(panChecks, dcMainDataControl.MainDataGroup)
        ' One dictionary is shared by all three controls, so validating any one of them sees the
        ' current layout key and both heights together.
        Dim oValidationInfo As New Dictionary(Of SU.Fields, SuControlParent)
        oValidationInfo.Add(SU.Fields.CheckLayoutLkUpKey, txtCheckLayoutLkUpKey)
        oValidationInfo.Add(SU.Fields.CheckHeight, txtCheckHeight)
        oValidationInfo.Add(SU.Fields.StubHeight, txtStubHeight)
        txtCheckLayoutLkUpKey.ValidationInformation = oValidationInfo
        txtCheckHeight.ValidationInformation = oValidationInfo
        txtStubHeight.ValidationInformation = oValidationInfo
        ' Section type that the save path deletes from the edited fields, so the stub heading is
        ' not kept as a separate section.
        mstrFrozenSectionName = "StubHeading"
    End Sub

#End Region

#Region "Form Functions"

    ''' <summary>
    ''' Loads the lookup data the wizard needs once the form has data; errors are logged and not
    ''' rethrown.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim drGLParameters As DataRow
        Try
            If DesignMode Then Return
            ' Search results are limited to reports of this wizard's type.
            SearchParameters = _
                New System.Data.SqlClient.SqlParameter() _
                {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.ReportType.ToString, WizardType.ToString)}
            ' The view group is looked up by its fixed description, and its key is stored for use
            ' when the report is saved.
            drGLParameters = BusLayer.GetDataRow(SU.Procedures.LookUp.ViewGroupByDescription.ToString, "@Description", "AP Vendor Checks")
            ViewGroupKey = EVDEREL.EVDERELNumbers.IntegerValue(drGLParameters, SU.Fields.ViewGroupKey.ToString)
            grdFields.DataView = BusLayer.GetDataView(SU.Procedures.Select.SelectVendorChecksFields.ToString, "@WizardType", WizardType.ToString)
            grdCheckingAccounts.FixPosition()
            ' With no preselected report the data control runs its own find; otherwise the report
            ' passed in is loaded.
            If drSearchDataRow Is Nothing Then
                dcMainDataControl.DataFind()
            Else
                Me.LoadSearchDataRow()
            End If
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Runs in Finally so the loaded flag is recorded even when a lookup above throws.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

#End Region

#Region "Business Layer Functions"

    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Set(ByVal hRHS As Interfaces.IBusiness)
            ' The assigned value is not used: every assignment installs a new AccountsPayable
            ' business object, which the save and import paths later cast to directly.
            MyBase.BusLayer = New Business.AccountsPayable
        End Set
        Get
            Return MyBase.BusLayer
        End Get
    End Property

#End Region

#Region "MainForm Functions"

#Region "Data Functions"

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ChecksAddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' Empty override, so the base class's DataEdit logic does not run for this form.
    ''' </summary>
    Protected Overrides Sub DataEdit(ByVal GroupName As String)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        ChecksEditAdditional(e)
    End Sub

    ''' <summary>
    ''' Opens the check-writing-software setup form for its toolbar tool; any other tool falls
    ''' through to the base handling.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)
        Dim sFormName As String
        Dim oForm As frmApCheckWritingSoftwareSetup
        Try
            sFormName = e.Tool.Key
            Select Case sFormName
                Case frmMaint.Tools.CheckWritingSoftware.ToString
                    ' If that form is already open, ShowLoadedForm brings it forward and no second
                    ' instance is created.
                    If Not frmMaint.ShowLoadedForm(SU.Forms.frmApCheckWritingSoftwareSetup.ToString) Then
                        oForm = New frmApCheckWritingSoftwareSetup
                        oForm.BusLayer = New Business.AccountsPayable
                        ' The subform gets its permissions from this form before it is shown.
                        SubFormPermission(oForm)
                        oForm.Show()
                    End If
                Case Else
                    MyBase.ModuleSpecificOptions(e)
            End Select
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub Execute()
        ChecksExecute()
    End Sub

    ''' <summary>
    ''' The Clear argument is not passed on; saving always goes through the inherited
    ''' ChecksDataSave.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Return ChecksDataSave()
    End Function

    ''' <summary>
    ''' Builds two datasets, one for the fixed check-face fields and one for the wizard's sections
    ''' and fields, adjusts them, and saves both through CheckWizardSave. Returns Yes when the save
    ''' reports error number 0 and Cancel on a save error or exception.
    ''' </summary>
    Protected Overrides Function ChecksDataSaveExecute() As DialogResult

        Dim eDia As DialogResult = DialogResult.None
        Dim drResult As UpdateResults
        Dim dsDefinition As DataSet, dsEditReportFields As DataSet
        Dim bolAlwaysPrintSectionHeader As Boolean
        Dim bolIsStatementReport As Boolean
        Dim bolStubHasTopMargin As Boolean
        Dim dblDeductionFromStubTopMargin As Decimal
        Dim intCheckWritingSectionKey As Integer
        Dim strWizardSectionOptions As String
        Dim ePrintSection As FirstSections
        Dim eVisibleSections As VisibleSections, eLastSections As LastSections
        Dim datanum As Integer
        Dim dblMarginTop, dblMarginLeft As Decimal
        Dim oGroupViewDataView As DataView
        Try
            bolStubHasTopMargin = False
            bolIsStatementReport = True

            SetDefaultFonts(dcMainDataControl.EditDataSet, "Detail", txtDetailFont, txtHeaderFont)
            ' Check signatures are always turned on for reports saved from this wizard.
            dcMainDataControl.EditDataRow(SU.Fields.ShowCheckSignatures.ToString) = True
            ' Clone copies structure only, so dsDefinition starts empty and holds just the
            ' sections and fields added below.
            dsDefinition = dcMainFields.EditDataSet.Clone()
            dsEditReportFields = dcMainFields.EditDataSet.Copy
            ' Accepting the copied rows makes the later deletes remove rows outright rather than
            ' leaving them as pending changes.
            dsEditReportFields.AcceptChanges()

            ' The chosen check layout gives one string, which is parsed into three flag enums:
            ' visible sections, sections printed first, and sections printed last.
            strWizardSectionOptions = EVDEREL.EVDERELStrings.StringValue(txtCheckLayoutLkUpKey.SearchDataRow, SU.Fields.VisibleSections.ToString)
            eVisibleSections = CType([Enum].Parse(GetType(VisibleSections), strWizardSectionOptions), VisibleSections)
            ePrintSection = CType([Enum].Parse(GetType(FirstSections), strWizardSectionOptions), FirstSections)
            eLastSections = CType([Enum].Parse(GetType(LastSections), strWizardSectionOptions), LastSections)

            ' Each call masks one CheckSections flag out of the three enums and converts it with
            ' ToBoolean; Group_01 is keyed on check number with sequence 1, Group_02 on check key
            ' with sequence 2.
            CheckStubSection(dsDefinition, "vglChecks.CheckNumber", "Group_01", 1, dsEditReportFields, _
                             EVDEREL.EVDERELMisc.ToBoolean(CInt(eVisibleSections And CheckSections.GrpHdr1)), EVDEREL.EVDERELMisc.ToBoolean(CInt(eVisibleSections And CheckSections.GrpFtr1)), _
                             EVDEREL.EVDERELMisc.ToBoolean(CInt(ePrintSection And CheckSections.GrpHdr1)), EVDEREL.EVDERELMisc.ToBoolean(CInt(eLastSections And CheckSections.GrpFtr1)), True, _
                             txtStubHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)

            CheckStubSection(dsDefinition, "vglChecks.CheckKey", "Group_02", 2, dsEditReportFields, _
                             EVDEREL.EVDERELMisc.ToBoolean(CInt(eVisibleSections And CheckSections.GrpHdr2)), EVDEREL.EVDERELMisc.ToBoolean(CInt(eVisibleSections And CheckSections.GrpFtr2)), _
                             EVDEREL.EVDERELMisc.ToBoolean(CInt(ePrintSection And CheckSections.GrpHdr2)), EVDEREL.EVDERELMisc.ToBoolean(CInt(eLastSections And CheckSections.GrpFtr2)), False, _
                             txtStubHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)

            ' The Detail flag of the print-first enum decides whether the check body header always
            ' prints, which in turn sets the top-offset handling below.
            bolAlwaysPrintSectionHeader = EVDEREL.EVDERELMisc.ToBoolean(CInt(ePrintSection And CheckSections.Detail))

            ' The check body is placed in the page footer with sequence 255; its returned section
            ' key owns every check-face field added next.
            intCheckWritingSectionKey = CheckStubSection(dsDefinition, "", SectionType.PageFooter.ToString, 255, dsEditReportFields, _
                             EVDEREL.EVDERELMisc.ToBoolean(CInt(eVisibleSections And CheckSections.Detail)), False, bolAlwaysPrintSectionHeader, EVDEREL.EVDERELMisc.ToBoolean(CInt(eLastSections And CheckSections.Detail)), False, _
                             txtCheckHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)

            dblMarginTop = 0
            ' The top margin is subtracted only when the header always prints. Example: date top
            ' 1.0 with margin top 0.5 gives 0.5 in that case, and 1.0 otherwise.
            If bolAlwaysPrintSectionHeader Then
                dblMarginTop = txtMarginTop.TextBoxValue
            End If
            ' The left margin is always subtracted from the left positions.
            dblMarginLeft = txtMarginLeft.TextBoxValue

            CheckFieldsAdd(dsDefinition.Tables(SU.Tables.vglLayoutDefinitions.ToString), "vglChecks.CheckDate", "Check Date", _
                           txtDateWidth.TextBoxValue, 1, intCheckWritingSectionKey, txtDateTop.TextBoxValue - dblMarginTop, txtDateLeft.TextBoxValue - dblMarginLeft, 0)
            CheckFieldsAdd(dsDefinition.Tables(SU.Tables.vglLayoutDefinitions.ToString), "vglChecks.CheckAmount", "Check Amount", _
                           txtNumbersWidth.TextBoxValue, 2, intCheckWritingSectionKey, txtNumbersTop.TextBoxValue - dblMarginTop, txtNumbersLeft.TextBoxValue - dblMarginLeft, CInt(DisplayDollarSign(chkDisplayDollarSign.Checked)))

            CheckFieldsAdd(dsDefinition.Tables(SU.Tables.vglLayoutDefinitions.ToString), "Formulas.AlphaAmountGL", "Alpha Amount", _
                           txtWordsWidth.TextBoxValue, 3, intCheckWritingSectionKey, txtWordsTop.TextBoxValue - dblMarginTop, txtWordsLeft.TextBoxValue - dblMarginLeft, 0)

            CheckFieldsAdd(dsDefinition.Tables(SU.Tables.vglLayoutDefinitions.ToString), "vapVendors.AddressWithLegalBusinessName", "Address", _
                           txtNameWidth.TextBoxValue, 4, intCheckWritingSectionKey, txtNameTop.TextBoxValue - dblMarginTop, txtNameLeft.TextBoxValue - dblMarginLeft, 0)
            ' Signature images use the overload that takes position, size and the image path;
            ' slots 5 and 6 follow the four text fields.
            CheckFieldsAdd(dsDefinition.Tables(SU.Tables.vglLayoutDefinitions.ToString), 5, intCheckWritingSectionKey, txtSignatureImageTop1.TextBoxValue - dblMarginTop, _
                               txtSignatureImageLeft1.TextBoxValue - dblMarginLeft, txtSignatureImageWidth1.TextBoxValue, txtSignatureImageHeight1.TextBoxValue, _
                               txtSignatureImagePath1.TextBoxText)
            CheckFieldsAdd(dsDefinition.Tables(SU.Tables.vglLayoutDefinitions.ToString), 6, intCheckWritingSectionKey, txtSignatureImageTop2.TextBoxValue - dblMarginTop, _
                               txtSignatureImageLeft2.TextBoxValue - dblMarginLeft, txtSignatureImageWidth2.TextBoxValue, txtSignatureImageHeight2.TextBoxValue, _
                               txtSignatureImagePath2.TextBoxText)

            dsDefinition.AcceptChanges()
            oGroupViewDataView = New DataView
            oGroupViewDataView.Table = dsEditReportFields.Tables(SU.Tables.vglLayoutSectionDefinitions.ToString)
            ' Removes the first section of the frozen stub-heading type from the edited fields.
            oGroupViewDataView.RowFilter = SU.Fields.SectionType.ToString & "= '" & mstrFrozenSectionName & "'"
            If oGroupViewDataView.Count > 0 Then oGroupViewDataView(0).Row.Delete()
            dsEditReportFields.AcceptChanges()

            ' Selects every section except the page footer, highest sequence first.
            oGroupViewDataView.RowFilter = "Not " & SU.Fields.SectionType.ToString & " = '" & SectionType.PageFooter.ToString & "'"
            oGroupViewDataView.Sort = SU.Fields.SequenceOrder.ToString & " Desc "

            ' Shifts each of these sections up by one to free sequence 1 for the new check group.
            ' Example: 3, 2, 1 become 4, 3, 2. Walking in descending order keeps each raised row
            ' in its place in the sorted view, so no row is visited twice.
            For datanum = 0 To oGroupViewDataView.Count - 1
                oGroupViewDataView.Item(datanum).Item(SU.Fields.SequenceOrder.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(oGroupViewDataView.Item(datanum).Item(SU.Fields.SequenceOrder.ToString)) + 1
            Next

            ' A fresh section key, shared by the group row and its total field below.
            mintWizardSectionKey = mintWizardSectionKey - 1

            ' Inserts Group_01 on check key at sequence 1 with header and footer shown, so each
            ' check gets its own group.
            BusLayer.WizardAddGroupRow(dsEditReportFields, "vglChecks.CheckKey", "", "Group_01", 1, 0, SectionPropertys.ShowGroupHeader, SectionPropertys.ShowGroupFooter, False, _
                False, Nothing, Nothing, 0, 0, SortOrders.Ascending, mintWizardSectionKey)

            ' Adds a summed Check Amount labelled "Check Total:" to that group's section.
            AddField(dsEditReportFields.Tables(SU.Tables.vglLayoutDefinitions.ToString), _
                               "vglChecks.CheckAmount", "Check Amount", "Check Total:", 20, "Group_01", 1, mintWizardSectionKey, False, True, _
                                SummaryFunctions.SummarySum, Nothing, Nothing, Nothing, "", 0)

            ResetGroups(dsEditReportFields)

            ' The view now holds only the page footer section, and the second view holds only the
            ' fields placed in it.
            oGroupViewDataView.RowFilter = SU.Fields.SectionType.ToString & "= '" & SectionType.PageFooter.ToString & "'"
            Dim oAvailableGroupDataView As New DataView
            oAvailableGroupDataView.Table = dsEditReportFields.Tables(SU.Tables.vglLayoutDefinitions.ToString)
            oAvailableGroupDataView.RowFilter = SU.Fields.SectionType.ToString & "= '" & SectionType.PageFooter.ToString & "'"
            ' When the page footer has no fields or is already marked as not printing, the footer
            ' is suppressed and its fields deleted, and the report is no longer treated as a
            ' statement.
            If oAvailableGroupDataView.Count = 0 Or EVDEREL.EVDERELNumbers.IntegerValue(oGroupViewDataView(0).Item(SU.Fields.SectionPrint.ToString)) = SectionPropertys.KeepSectionFromPrinting Then
                oGroupViewDataView(0).Item(SU.Fields.SectionPrint.ToString) = SectionPropertys.KeepSectionFromPrinting
                ' Each Delete drops the row from the filtered view, so the loop always removes
                ' index 0 until the view is empty.
                While oAvailableGroupDataView.Count > 0
                    oAvailableGroupDataView(0).Delete()
                End While
                bolIsStatementReport = False
                oGroupViewDataView.RowFilter = SU.Fields.GroupDescription.ToString & " = '" & mstrInvoiceGroup & "'"
                oGroupViewDataView.Sort = SU.Fields.SequenceOrder.ToString & " Desc"
                ' The highest-sequence invoice group restarts page numbering.
                If oGroupViewDataView.Count > 0 Then
                    oGroupViewDataView(0).Item(SU.Fields.ResetPageNumber.ToString) = True
                End If
                ' Narrows the view to the non-footer sections after the invoice group, and the
                ' loop below deletes them all.
                If oGroupViewDataView.Count > 0 Then oGroupViewDataView.RowFilter = SU.Fields.SequenceOrder.ToString & " > " & _
                     oGroupViewDataView(0).Item(SU.Fields.SequenceOrder.ToString).ToString & " And " & _
                     SU.Fields.SectionType.ToString & "<> '" & SectionType.PageFooter.ToString & "'"

                While oGroupViewDataView.Count > 0
                    oGroupViewDataView(0).Delete()
                End While
            End If
            dsEditReportFields.AcceptChanges()
            ' The stub counts as having a top margin when any field sits in the invoice group's
            ' section type.
            oGroupViewDataView.RowFilter = SU.Fields.GroupDescription.ToString & "= '" & mstrInvoiceGroup & "'"
            If oGroupViewDataView.Count > 0 Then
                oAvailableGroupDataView.RowFilter = SU.Fields.SectionType.ToString & "= '" & oGroupViewDataView(0).Item(SU.Fields.SectionType.ToString).ToString & "'"
                If oAvailableGroupDataView.Count > 0 Then
                    bolStubHasTopMargin = True
                End If
            End If
            oAvailableGroupDataView.Dispose()

            oGroupViewDataView.Dispose()

            ' The stub height is reduced by the margin in effect. Example with stub 3.5: if the
            ' header always prints, bottom 0.25 and stub top 0.5 leave 2.75. Otherwise margin top
            ' 0.75 over stub top 0.5 leaves 2.75, and a margin top of 0.4 leaves 3.0.
            dblDeductionFromStubTopMargin = txtStubHeight.TextBoxValue
            If bolAlwaysPrintSectionHeader Then
                dblDeductionFromStubTopMargin = dblDeductionFromStubTopMargin - (txtMarginBottom.TextBoxValue + txtStubTopMargin.TextBoxValue)
            ElseIf txtMarginTop.TextBoxValue > txtStubTopMargin.TextBoxValue Then
                dblDeductionFromStubTopMargin = dblDeductionFromStubTopMargin - txtMarginTop.TextBoxValue
            Else
                dblDeductionFromStubTopMargin = dblDeductionFromStubTopMargin - txtStubTopMargin.TextBoxValue
            End If
            drResult = DirectCast(BusLayer, Business.AccountsPayable).CheckWizardSave(dcMainDataControl, dcMainFields, dsEditReportFields, _
                dsDefinition, mintViewGroupKey, mintReportKey, _
                txtHeaderFont, bolIsStatementReport, bolStubHasTopMargin, _
                EVDEREL.EVDERELNumbers.IntegerValue(txtNumberOfColumns.TextBoxValue), chkPrintZeroBalanceChecks.Checked, dblDeductionFromStubTopMargin)

            ' Error number 0 means success.
            If drResult.ErrorNumber = 0 Then
                eDia = DialogResult.Yes
            Else
                eDia = DialogResult.Cancel
            End If
            ' Refreshes the search list and finds the report again by key so the form shows the
            ' saved record whatever the result.
            dcMainDataControl.SearchDataViewRefresh()
            dcMainDataControl.DataFind(mintReportKey)
            Me.SearchDataRow = dcMainDataControl.EditDataRow
            SaveDone(drResult)
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
            eDia = DialogResult.Cancel
        End Try
        Return eDia

    End Function

    ''' <summary>
    ''' Every saved row is stamped with this wizard's report type and is marked as neither the
    ''' default report nor the company default layout, before the base save runs.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            e.SelectedDataRow.Item(SU.Fields.ReportTypeLkUpKey.ToString) = WizardType
            e.SelectedDataRow.Item(SU.Fields.DefaultReport.ToString) = False
            e.SelectedDataRow.Item(SU.Fields.ShowCheckSignatures.ToString) = True
            ' Only the first layout row is flagged; the code assumes the layout table has at least
            ' one row.
            e.EditDataSet.Tables(SU.Tables.vglLayouts.ToString).Rows(0).Item(SU.Fields.CompanyDefault.ToString) = False
            MyBase.SaveAdditional(e)
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        ChecksSaveCopy(e)
    End Sub

    ''' <summary>
    ''' Default content for a stub section: a Vendor Name field, width 50, summary Sum, first in the
    ''' given section, with the header and footer display flags passed in.
    ''' </summary>
    Protected Overrides Sub CheckStubSectionDefaultField(ByVal dsfields As System.Data.DataSet, ByVal WizardSectionKey As Integer, _
                                                            ByVal GroupName As String, ByVal DisplayHeader As Boolean, ByVal DisplayFooter As Boolean)
        Dim dr As DataRow
        dr = dsfields.Tables(SU.Tables.vglLayoutDefinitions.ToString).NewRow
        dr.Item(SU.Fields.WizardSectionKey.ToString) = WizardSectionKey
        dr.Item(SU.Fields.ExpressionFunc.ToString) = SummaryFunctions.SummarySum
        dr.Item(SU.Fields.OrigWidth.ToString) = 50
        dr.Item(SU.Fields.OriginalDataColumn.ToString) = "vapVendors.VendorName"
        dr.Item(SU.Fields.AliasColumnHeading.ToString) = "Vendor Name"
        dr.Item(SU.Fields.SectionType.ToString) = GroupName
        dr.Item(SU.Fields.SectionSequence.ToString) = 1
        dr.Item(SU.Fields.DisplayHeader.ToString) = DisplayHeader
        dr.Item(SU.Fields.DisplayFooter.ToString) = DisplayFooter
        dsfields.Tables(SU.Tables.vglLayoutDefinitions.ToString).Rows.Add(dr)
    End Sub

    ''' <summary>
    ''' The report grid's active row is captured first because AddField reads it from the shared
    ''' field rather than taking it as an argument.
    ''' </summary>
    Private Sub grdFields_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdFields.SearchSelected
        Try
            rowMainReportGridActiveRow = grdWizardReport.ActiveRow
            AddField(e.Row.Cells(SU.Fields.OriginalDataColumn.ToString).Text, _
                         e.Row.Cells(SU.Fields.AliasColumnHeading.ToString).Text, _
                         CInt(e.Row.Cells(SU.Fields.Width.ToString).Text))
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the picked field according to the active wizard tab: as a field on the field-selection
    ''' tab, as a group on the sorting tab, and ignored on any other tab.
    ''' </summary>
    Protected Overloads Sub AddField(ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Decimal)
        Dim bolIsGroupRow As Boolean, eAmountFunction As SummaryFunctions = SummaryFunctions.SummarySum
        Try
            ' Square brackets are stripped from the field name before it is used or compared.
            FieldName = FieldName.Replace("[", "").Replace("]", "")
            Select Case tcWizard.ActiveTab.Key
                Case tpFieldSelection.Tab.Key
                    If Not TestActiveRow(rowMainReportGridActiveRow) Then Exit Sub
                    ' The row counts as a group row when the active report-grid row is the page
                    ' footer section.
                    bolIsGroupRow = (rowMainReportGridActiveRow.Cells(SU.Fields.SectionType.ToString).Text = SectionType.PageFooter.ToString)
                    ' Outside that section, an Amount field gets a running total per detail line
                    ' instead of a sum; Contains is case-sensitive, so "amount" in lowercase keeps
                    ' the sum.
                    If Not bolIsGroupRow And FieldName.Contains("Amount") Then
                        eAmountFunction = SummaryFunctions.SummaryRunningTotalEachDetail
                    End If
                    AddField(grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, True, Not bolIsGroupRow, False, eAmountFunction)
                    grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 1)
                Case tpSortingAndGrouping.Tab.Key
                    ' The invoice group is never added as a sort group; with Option Compare Text
                    ' this comparison ignores case.
                    If FieldName = mstrInvoiceGroup Then Exit Sub
                    ' New groups start with both header and footer kept from printing, and the
                    ' returned row becomes the active row for later field picks.
                    rowMainReportGridActiveRow = AddGroup(grdWizardReport, dcMainFields.EditDataSet, _
                      FieldName, SectionPropertys.KeepSectionFromPrinting, _
                      SectionPropertys.KeepSectionFromPrinting)
            End Select
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Reads a report exported as XML with its schema, imports it for this wizard type, and on
    ''' success saves it through the same path as a manual save.
    ''' </summary>
    Protected Overrides Sub ImportReportFile()
        Dim dsReportFromFile As DataSet, drResult As UpdateResults
        Dim oXmlSettings As System.Xml.XmlReaderSettings
        Try
            FormBusy(True, "Importing report...")
            dsReportFromFile = New DataSet
            oXmlSettings = New System.Xml.XmlReaderSettings
            ' DTDs are rejected and no external resources are resolved while the file is read.
            oXmlSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            oXmlSettings.XmlResolver = Nothing
            Using oXmlReader As System.Xml.XmlReader = System.Xml.XmlReader.Create(dlgImport.FileName, oXmlSettings)
                dsReportFromFile.ReadXml(oXmlReader, XmlReadMode.ReadSchema)
            End Using
            drResult = DirectCast(BusLayer, Business.AccountsPayable).ReportImport(dsReportFromFile, dcMainDataControl, _
                                                                        dcMainFields, WizardType)
            ' The imported report is put into edit mode before the save step reads its controls.
            dcMainDataControl.DataEdit(dcMainDataControl.MainDataGroup)
            If drResult.ErrorNumber = 0 Then
                mintReportKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.ReportKey.ToString)
                ' The new report key is captured first because ChecksDataSaveExecute reloads the
                ' report by mintReportKey after saving.
                ChecksDataSaveExecute()
            Else
                StatusMessage("Error importing report.", True, drResult.ResultMessage)
            End If
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' The busy state is cleared even if the import throws.
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the values of the general, check and page panels plus the column count with the
    ''' report.
    ''' </summary>
    Protected Overrides Sub ExportReport(ByVal FileName As String)
        ExportChecks(FileName, Me.panGeneral, Me.panChecks, Me.panGeneralCheckLayout, Me.grpPage, txtNumberOfColumns)
    End Sub

#End Region

    ''' <summary>
    ''' Rows with no group description, or with the invoice group, are shown expanded; any error
    ''' logs and yields False.
    ''' </summary>
    Protected Overrides Function WizardRowExpanded(ByVal row As UltraGridRow) As Boolean
        Dim strGroupDescription As String
        Try
            strGroupDescription = row.Cells(SU.Fields.GroupDescription.ToString).Text
            Return strGroupDescription = String.Empty Or strGroupDescription = mstrInvoiceGroup
        Catch oEx As Exception
            Me.LogError(oEx, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return False
    End Function


#Region "Control Functions"

    Private Sub txtCheckLayoutLkUpKey_TextBoxTextChanged(ByVal Sender As Object, ByVal e As EventArgs) _
    Handles txtCheckLayoutLkUpKey.TextBoxTextChanged
        'If the current height is not a valid entry, make it so there will be a default
        If txtCheckHeight.TextBoxValue = 0 Then
            ' Marking both heights valid lets the layout's default heights be applied instead of
            ' blocking the change.
            txtCheckHeight.ValidCode = ValidationCodes.Good
            txtStubHeight.ValidCode = ValidationCodes.Good
        End If
    End Sub

    ''' <summary>
    ''' Limits movable rows to Group sections with sequence above 1. Example: Group_03 at 3 can
    ''' move, but Group_01 at 1 stays first.
    ''' </summary>
    Protected Overrides Function MoveRowFilter() As String
        Return SU.Fields.SectionType.ToString & " Like 'Group%' And " & SU.Fields.SequenceOrder.ToString & " > 1 "
    End Function

#End Region

#End Region

#Region "SubForm Functions"

    ''' <summary>
    ''' Prints the grids of the active tab; the checks tab prints nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Select Case tcWizard.ActiveTab.Key
            Case tpGeneral.Tab.Key
                PrintGrid(New SasControls.SuGrid() {Me.grdCheckingAccounts})
            Case tpChecks.Tab.Key
            Case Else
                PrintGrid(New SasControls.SuGrid() {Me.grdFields, Me.grdWizardReport})
        End Select
    End Sub

#End Region

End Class
