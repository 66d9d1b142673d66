' Lets a user enter, list and edit the manual journal entries of one GL batch, in two modes chosen
' by tab: a single-entry panel (MainEntry) and an editable grid of all entries (GridEntry).
' BatchSet loads the batch row, wires the business layers and decides which transfer tools appear.
' After that, each validation, grid edit or save recomputes the debit and credit sums in grdTotals
' with DataTable.Compute over grdDetail's table, and the account's budget and year-to-date figures
' in sbFyTotals. Option Compare Text makes every string =/<> here case-insensitive, including
' journal codes, tool keys and "Debit"/"Credit".
Option Compare Text

Imports System
Imports System.Collections.Generic
Imports JalnoRen.Business
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinStatusBar
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports EVDEREL
Imports JalnoRen.Business.Base.BaseSql
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Business.SqlConnections
Imports NortaNix
Imports JalnoRen.GUI.CommonGlobal

<System.CLSCompliant(False)> _
Public Class frmGLManualJournalEntries

    'Application: SAS
    'Name:        frmGLManualJournalEntries.vb
    'Description: Next Level of Manual Journals from frmGLManualJournalBatch.vb. One form is for each journal entry.
    '             Second form is entry of the batch details.

    'Private Enumerations
    Private Enum DataGroups
        ''' <summary>
        ''' These member names are also the tab keys parsed in tscManualJournals_SelectedTabChanged
        ''' and the strings compared with dcMainDataControl.DataGroup, so renaming one breaks both.
        ''' </summary>
        MainEntry
        GridEntry
    End Enum

    ''' <summary>
    ''' Used as indexes into sbFyTotals.Panels, so the order (0 account name, 1 budget, 2 year to
    ''' date) must match the panel order of the status bar.
    ''' </summary>
    Private Enum FyPanels
        COAName
        Budget
        YearToDate
    End Enum

    ''' <summary>
    ''' Passed as the report journal code in ReportParametersSet; nothing in this class changes it.
    ''' </summary>
    Private mstrJournalCode As String = "GJ"

    ''' <summary>
    ''' TransactionKey of the entry to reselect in grdDetail after a refresh. SaveDone, RecordDelete
    ''' and row activation set it, SetTabProperties resets it to 0, and MainDataViewRefresh ignores
    ''' it unless it is above 0.
    ''' </summary>
    Private mintLastSavedEntry As Long
    ''' <summary>
    ''' Batch-level values built once in BatchSet from the batch key and EntryType. They are copied
    ''' into every import spec and applied to grid rows on a grid save.
    ''' </summary>
    Private mdrAdditionalValues As dsImport.AdditionalValuesRow
    ''' <summary>
    ''' Processing month of the batch. It bounds the entry date and keys the chart-of-account and
    ''' budget lookups. SetFyTotals shows zeros while it still holds the default Date value.
    ''' </summary>
    Private mdatProcessingMonth As Date
    ''' <summary>
    ''' True only between a FileImport that had to switch to the grid group and the
    ''' FileImportComplete that switches back to MainEntry.
    ''' </summary>
    Private mbolResetMainDataGroup As Boolean = False

    'This call is required by the Windows Form Designer.
    Public Sub New()
        ' All control setup waits for the Load event and FormLoadedDataView, because the batch key
        ' and business layer are not used until then.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Links controls that are validated together before any data is bound. The net amount and
    ''' account both get the debit/credit selector, and the description gets the account control.
    ''' </summary>
    Private Sub frmGLManualJournalEntries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtNetEntry.ValidationInformation = txtDebitCredit
            txtChartOfAccountKey.ValidationInformation = txtDebitCredit
            txtTransactionDescription.ValidationInformation = txtChartOfAccountKey
            ' Format string is fixed rather than culture based, so the default text is always
            ' month/day/year.
            txtEntryDate.DefaultText = Date.Today.ToString("MM/dd/yyyy")

            ' TopControl is the control that BatchSet and SetTabProperties return focus to.
            TopControl = txtChartOfAccountKey

            ' The purchase order and invoice controls each get their own dictionary, keyed the
            ' same way. It points at the other document control and the entity control, so each is
            ' checked against the other and the chosen entity.
            Dim dicValidationCOA As New Dictionary(Of SU.Fields, SuControlParent)
            dicValidationCOA.Add(SU.Fields.APDocumentKey, txtInvoiceKey)
            dicValidationCOA.Add(SU.Fields.EntityID, txtEntityKey)
            txtPurchaseOrderKey.ValidationInformation = dicValidationCOA

            dicValidationCOA = New Dictionary(Of SU.Fields, SuControlParent)
            dicValidationCOA.Add(SU.Fields.APDocumentKey, txtPurchaseOrderKey)
            dicValidationCOA.Add(SU.Fields.EntityID, txtEntityKey)
            txtInvoiceKey.ValidationInformation = dicValidationCOA

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Run by the base form once its data view is ready. BatchSet must come before SetTabProperties
    ''' so the batch row, search parameters and business layers exist when the main group is
    ''' refreshed.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            BatchSet()
            SetTabProperties(DataGroups.MainEntry, False)

            'debit credit control
            Dim dtDebitCredit As New DataTable
            ' The DataTable is replaced inside SetReferenceTables because the argument is passed
            ' ByRef.
            SetReferenceTables(dtDebitCredit) 'Fills the datatable
            'debit credit
            With txtDebitCredit
                ' Value member is the Boolean Code (True for Debit, False for Credit), which is
                ' what GridTotals and SaveAdditional read back. The description is what the user
                ' sees.
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "Description"
                .SearchDataView = dtDebitCredit.DefaultView
                .ColumnHide("Code", True)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' In Finally so the loaded flag is recorded and the busy state cleared even when
            ' BatchSet or the selector setup throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Overridable so a derived form can change the caption; this version appends the batch
    ''' description from BatchDataRow, so it needs BatchSet to have loaded the row first.
    ''' </summary>
    Protected Overridable Sub BatchText()
        Text = "Manual Journal Entries - " & BatchDataRow(SU.Fields.BatchDescription.ToString).ToString
    End Sub

    ''' <summary>
    ''' Overridable entry type. It tags the AdditionalValues row, is written to TransactionTypeKey
    ''' on save, and is passed to the transfer and reallocate dialogs.
    ''' </summary>
    Protected Overridable Function EntryType() As SU.LookUpValues.EntryTypes
        Return SU.LookUpValues.EntryTypes.MJ
    End Function

    ''' <summary>
    ''' Wires the whole form to one batch, and the order of steps matters. The batch row and
    ''' processing month come first, then the search parameters and data group, then the business
    ''' layers for the panel and both grids. Only after that are the entries refreshed, a new record
    ''' started and the transfer tools decided. Any exception, such as a null ProcessingMonth making
    ''' CDate fail, jumps to the Catch and skips the remaining setup.
    ''' </summary>
    Private Sub BatchSet()
        Try
            BatchDataRow = BusLayer.GetDataRow(SU.Procedures.[Select].GLBatchSelect.ToString, "@Key", BatchKey)
            mdatProcessingMonth = CDate(BatchDataRow(SU.Fields.ProcessingMonth.ToString))
            BatchText()

            ' Limits the entry search to rows of this batch, so SearchDataView.Count below counts
            ' this batch's entries only.
            SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@BatchKey", BatchKey)}
            dcMainDataControl.BatchKey = BatchKey
            grdDetail.ValidationInformation = BatchDataRow

            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

            ' The typed dataset exists only to create the AdditionalValues row. It is disposed at
            ' once and only the row is kept in mdrAdditionalValues.
            Dim dtsImport As New dsImport
            mdrAdditionalValues = dtsImport.AdditionalValuesNewRow(BatchKey, Nothing, CInt(EntryType))
            dtsImport.Dispose()

            SetBusinessLayer(panMainEntry, DataGroups.MainEntry.ToString)

            'grid chart of account number along with cost center data view must be set before set business layer
            grdDetail.ColumnDataViewSet(SU.Fields.ChartOfAccountKey.ToString, txtChartOfAccountKey.SearchDataView)
            grdDetail.ColumnDataViewSet(SU.Fields.CostCenterID.ToString, txtCostCenter.SearchDataView)
            grdDetail.ColumnDataViewSet(SU.Fields.AssetTag.ToString, txtAssetKey.SearchDataView)
            SetBusinessLayer(grdDetail)

            SetBusinessLayer(grdTotals)

            'set processing month
            txtEntryDate.ValidationInformation = mdatProcessingMonth

            splMJ.Visible = True

            FormActivate()

            TopControl.ControlFocus()

            grdDetail.Initialized = False

            dcMainDataControl.SearchDataViewRefresh()

            ' Starts a blank entry so the user can type straight into the main panel after load.
            dcMainDataControl.DataNew()

            'Displays the Transfer option on the menu if this is the first journal
            If dcMainDataControl.SearchDataView.Count = 0 _
                OrElse EVDERELStrings.StringValue(BatchDataRow, SU.Fields.JournalCode.ToString) <> "GJ" Then  'gl batch record does not have journal code set
                ' The outer test passes when the batch has no entries or its journal code is not
                ' "GJ". PJ and SJ tools then appear only if GetJournalTypes returns that code, and
                ' the batch is empty or already carries that code. Example: a "PJ" batch with five
                ' entries shows Transfer and Options but not Transfer2. A "GJ" batch with entries
                ' shows neither. Codes other than PJ and SJ are ignored.
                Dim dtvJournalList As DataView = BusLayer.GetDataView(SU.Procedures.Search.GetJournalTypes.ToString)
                For Each dtrJournal As DataRowView In dtvJournalList
                    Select Case EVDEREL.EVDERELStrings.StringValue(dtrJournal.Row, SU.Fields.JournalCode.ToString)
                        Case "PJ" 'Payroll Journal
                            'display this journal entry only if the mj batch journal code is not set or and no entries exist in the batch
                            If dcMainDataControl.SearchDataView.Count = 0 _
                                OrElse EVDERELStrings.StringValue(BatchDataRow, SU.Fields.JournalCode.ToString) = "PJ" Then
                                'Payroll journal can only be in this single batch
                                mainMenuBar.Tools(frmMaint.Tools.Transfer.ToString).SharedProps.Visible = True
                                mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
                            End If
                        Case "SJ" 'Sales Journal 
                            'display this journal entry only if the mj batch journal code is not set or and no entries exist in the batch
                            If dcMainDataControl.SearchDataView.Count = 0 _
                                OrElse EVDERELStrings.StringValue(BatchDataRow, SU.Fields.JournalCode.ToString) = "SJ" Then
                                mainMenuBar.Tools(frmMaint.Tools.Transfer2.ToString).SharedProps.Visible = True
                                mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
                            End If
                    End Select
                Next
            End If

            ' Default splitter sizes, sort on column 3 and focus are applied only when
            ' ScreenPreferencesSetupScreen returns False.
            If Not ScreenPreferencesSetupScreen(panMainEntry, grdDetail, 0, 0, True) Then
                'if screen layout is set then don't set these
                splMJ.SetHeightToControls(panMainEntry)
                splMjTop.SetWidthToControls(panMainEntry)
                grdDetail.ColumnSort(3)
                TopControl.ControlFocus()
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Edits the batch header through a new batch maintenance form.
    ''' </summary>
    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmGLManualJournalBatches)
    End Sub

    ''' <summary>
    ''' Handles module-specific menu tools. Pending changes are saved first and Cancel aborts. In
    ''' the main group a new record is started before the tool runs.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If MaintSave(True, True, False) = DialogResult.Cancel Then
            Exit Sub
        End If

        If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
            RecordNew(False, False)
        End If

        Select Case e.Tool.Key
            ' The account transfer dialog gets the entry type, batch row and search procedure.
            ' FileImportComplete afterwards reloads the account list, entries and totals.
            Case frmMaint.Tools.AccountTransferOptions.ToString
                Dim dtsImport As New dsImport
                FileImportAdditionalValues(dtsImport, e.Tool.Key)
                Dim AccountTransferForm As New frmGlAccountTransfer
                AccountTransferForm.EntryType = EntryType()
                AccountTransferForm.BatchDataRow = BatchDataRow
                AccountTransferForm.ProcedureSearch = ProcedureSearch
                SubFormPermission(AccountTransferForm)
                AccountTransferForm.ShowDialog(Me)
                AccountTransferForm.Dispose()
                FileImportComplete()
            ' Reallocation runs as a modal dialog for this batch. FileImportComplete then
            ' refreshes the form just as after an import.
            Case frmMaint.Tools.ReallocateCOABalances.ToString
                Dim ReallocateForm As New frmGlReallocate
                ReallocateForm.BatchKey = BatchKey
                ReallocateForm.BatchDataRow = BatchDataRow
                ReallocateForm.EntryTypeLkUpKey = CInt(EntryType())
                SubFormPermission(ReallocateForm)
                ReallocateForm.ShowDialog(Me)
                ReallocateForm.Dispose()
                FileImportComplete()
            Case frmMaint.Tools.SetScreenPreferences.ToString
                ScreenPreferencesSet(panMainEntry, mBusLayer, e.Tool.CaptionResolved, grdDetail, True, 0, 0, False)
            ' Transfer and Transfer2 are the tools that BatchSet and TransferBatches show or hide
            ' by journal code.
            Case frmMaint.Tools.Transfer.ToString
                TransferSelect("PJ") 'Payroll Journal Code
            Case frmMaint.Tools.Transfer2.ToString
                TransferSelect("SJ") 'Sales Journal Code
        End Select

    End Sub

    ''' <summary>
    ''' Imports into grdDetail. Pending changes are saved first, and Cancel returns focus to the
    ''' previous control.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If MaintSave(True, True, False) = DialogResult.Cancel Then
                dcMainDataControl.PreviousControl.ControlFocus()
                Exit Sub
            End If

            ' Imports fill the grid, so the grid group must be active. The flag remembers whether
            ' FileImportComplete has to switch back to MainEntry.
            mbolResetMainDataGroup = dcMainDataControl.DataGroup <> DataGroups.GridEntry.ToString

            If mbolResetMainDataGroup Then
                SetTabProperties(DataGroups.GridEntry, False)
            End If

            ' The grid, its table name and its ID column tell the import where the rows go; the
            ' tool caption and key pick the option.
            FileImportExportOption(grdDetail, mBusLayer, CType(e.Tool.SharedProps, ToolPropsBase).Caption, True, grdDetail.DataTableName, e.Tool.Key, grdDetail.IDColumnKeyFieldName)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The result of the grid's entry search procedure serves as the empty template dataset for
    ''' imports.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As DataSet
        'Empty grid
        Return BusLayer.GetDataSet(SU.Procedures.Search.GLMJSearchEntries.ToString)
    End Function

    ''' <summary>
    ''' A fresh copy of mdrAdditionalValues is added on each call, so every import spec carries the
    ''' batch key and entry type.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As dsImport, ByVal ToolKey As String)
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(mdrAdditionalValues))
    End Sub

    ''' <summary>
    ''' Restores the form after an import or a dialog tool. It switches back to MainEntry if needed
    ''' and reloads the account list for the processing month into both the grid dropdown and the
    ''' account control. It then refreshes entries, recomputes totals, clears the grid selection and
    ''' marks the data unchanged.
    ''' </summary>
    Protected Overrides Sub FileImportComplete()
        Try
            If mbolResetMainDataGroup Then
                SetTabProperties(DataGroups.MainEntry, False)
                mbolResetMainDataGroup = False
            End If

            Dim dtvChartOfAccountNumber As DataView = BusLayer.GetDataView(SU.Procedures.Search.SearchChartOfAccount.ToString, New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ProcessingMonth", mdatProcessingMonth)})
            grdDetail.DropDownDataViewRefresh(SU.Fields.ChartOfAccountKey.ToString, 0, dtvChartOfAccountNumber)
            txtChartOfAccountKey.SearchDataView = dtvChartOfAccountNumber

            dcMainDataControl.SearchDataViewRefresh(grdDetail.DataGroup)

            BatchTotals()

            grdDetail.ActiveRow = Nothing

            ' Cleared after the refresh so the reload itself does not count as a pending edit.
            dcMainDataControl.DataIsChanged = False

            FormActivate()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after a saved screen layout has been applied, to keep the debit/credit selector tabbing
    ''' right after the net amount. Example: with the net amount at TabIndex 4, the selector gets 5
    ''' and other ISasControls at 5 and 7 move to 6 and 8. The net amount itself is not shifted.
    ''' </summary>
    Protected Overrides Sub ScreenSetupComplete(ByVal dv As DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)
        Try
            'place net debit/credit control and set focus
            Dim intTabStop As Integer = txtNetEntry.TabIndex
            For Each Ctl As Control In panMainEntry.Controls
                If TypeOf Ctl Is ISasControls Then
                    If Ctl.Name = txtDebitCredit.Name Then
                        txtDebitCredit.TabIndex = intTabStop + 1
                    ElseIf Ctl.TabIndex > intTabStop Then
                        Ctl.TabIndex = Ctl.TabIndex + 1
                    End If
                End If
            Next

            ' The selector sits on the net amount's row, and MaxWidth grows if the selector
            ' reaches past it. The splitters then get the panel's extent plus 15 pixels.
            txtDebitCredit.Top = txtNetEntry.Top
            If txtDebitCredit.Left + txtDebitCredit.Width > MaxWidth Then
                MaxWidth = txtDebitCredit.Left + txtDebitCredit.Width
            End If

            splMJ.SetSplitterDistance(MaxHeight + 15)
            splMjTop.SetSplitterDistance(MaxWidth + 15)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps layout field names onto grid columns. NetEntry places the Debit and then the Credit
    ''' column at the requested position and hides the NetEntry column. EntityID, PurchaseOrderKey
    ''' and InvoiceKey show their description or number column instead. Both NetEntry calls share
    ''' GridVisiblePosition by reference.
    ''' </summary>
    Protected Overloads Overrides Sub SetupGridColumn(ByVal ColumnText As String, ByRef GridVisiblePosition As Integer, ByVal Visible As Boolean, ByVal Repeat As Boolean, ByVal suGrid1 As JalnoRen.SasControls.SuGrid)

        Select Case ColumnText
            Case SU.Fields.NetEntry.ToString
                Dim intColIndex As Integer = suGrid1.ColumnIndex(SU.Fields.DebitValue.ToString)
                SetupGridColumn(GridVisiblePosition, Visible, Repeat, suGrid1, intColIndex)

                intColIndex = suGrid1.ColumnIndex(SU.Fields.CreditValue.ToString)
                SetupGridColumn(GridVisiblePosition, Visible, Repeat, suGrid1, intColIndex)

                intColIndex = suGrid1.ColumnIndex(SU.Fields.NetEntry.ToString)
                SetupGridColumn(0, False, False, suGrid1, intColIndex)

            Case SU.Fields.EntityID.ToString

                Dim intColIndex As Integer = suGrid1.ColumnIndex(SU.Fields.CodeDescription.ToString)
                SetupGridColumn(GridVisiblePosition, Visible, Repeat, suGrid1, intColIndex)

            Case SU.Fields.PurchaseOrderKey.ToString
                Dim intColIndex As Integer = suGrid1.ColumnIndex(SU.Fields.PurchaseOrderNumber.ToString)
                SetupGridColumn(GridVisiblePosition, Visible, Repeat, suGrid1, intColIndex)

            Case SU.Fields.InvoiceKey.ToString
                Dim intColIndex As Integer = suGrid1.ColumnIndex(SU.Fields.InvoiceNumber.ToString)
                SetupGridColumn(GridVisiblePosition, Visible, Repeat, suGrid1, intColIndex)

            Case Else
                MyBase.SetupGridColumn(ColumnText, GridVisiblePosition, Visible, Repeat, suGrid1)
        End Select

    End Sub

    ''' <summary>
    ''' Only SuControlParent controls take part in screen preferences. The DebitDefault control is
    ''' left out because the net amount control takes its place.
    ''' </summary>
    Protected Overrides Function ScreenPreferencesControlInclude(ByVal ctl As ISasControls) As Boolean

        If TypeOf ctl Is SuControlParent Then

            Select Case ctl.DataFieldName
                Case SU.Fields.DebitDefault 'Netentry replaces this control.
                    Return False
                Case Else
                    Return True
            End Select

        End If

        Return False

    End Function

    ''' <summary>
    ''' Adds this form's journal code before the base class fills the remaining report defaults.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As ReportDefaults)
        ReportDefaults.SetValues(SU.RwParameterTypes.JournalCode, mstrJournalCode)
        MyBase.ReportParametersSet(ReportDefaults)
    End Sub

    ''' <summary>
    ''' Prints the detail grid and the totals grid together.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        'If print button is pushed print grid for the batch details section.
        PrintGrid(New SuGrid() {grdDetail, grdTotals})
    End Sub

    ''' <summary>
    ''' Clearing the selector Tag stops TextBoxValidated_Totals from pushing a default debit/credit
    ''' into a fresh entry. The entity is editable because no purchase order or invoice is linked
    ''' yet.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        txtDebitCredit.Tag = ""
        ZeroFyTotals()
        'Set batch totals net to $0, no entries made yet.
        BatchTotals()

        'This is the start of the transaction.
        txtEntityKey.Editable = True
    End Sub

    ''' <summary>
    ''' Loads an existing entry into the main panel. Both Tags keep the row's DebitDefault. The
    ''' selector is set from whichever amount is larger: Debit 0 and Credit 250 gives Credit
    ''' (False), and equal amounts leave it as it is. A negative net amount is made positive. Totals
    ''' and budget figures follow the row, and the Finally clears DataIsChanged so loading is not a
    ''' change.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            txtChartOfAccountKey.Tag = e.SelectedDataRow(SU.Fields.DebitDefault.ToString).ToString
            txtDebitCredit.Tag = e.SelectedDataRow(SU.Fields.DebitDefault.ToString).ToString
            If EVDERELNumbers.DecimalValue(e.SelectedDataRow(SU.Fields.CreditValue.ToString)) - EVDERELNumbers.DecimalValue(e.SelectedDataRow(SU.Fields.DebitValue.ToString)) > 0 Then
                txtDebitCredit.NewData("", False, ValidationCodes.NoForceChange)
            ElseIf EVDERELNumbers.DecimalValue(e.SelectedDataRow(SU.Fields.DebitValue.ToString)) - EVDERELNumbers.DecimalValue(e.SelectedDataRow(SU.Fields.CreditValue.ToString)) > 0 Then
                txtDebitCredit.NewData("", True, ValidationCodes.NoForceChange)
            End If
            If txtNetEntry.TextBoxValue < 0 Then
                txtNetEntry.NewData(-txtNetEntry.TextBoxValue, ValidationCodes.NoForceChange)
            End If

            BatchTotals(e.SelectedDataRow)

            SetFyTotals(txtChartOfAccountKey.PrimaryKeyValue, txtChartOfAccountKey.ValidationMessageReference)

            ' Entity may change only while neither a purchase order nor an invoice is linked;
            ' TextBoxesValidated keeps the same rule.
            txtEntityKey.Editable = txtPurchaseOrderKey.TextBoxText = "" _
                And txtInvoiceKey.TextBoxText = ""

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    ''' <summary>
    ''' In the main group the grid shows the same search view as the entry list. The entry last
    ''' saved or deleted is reselected by TransactionKey, and if no row matches the active row is
    ''' left as it is.
    ''' </summary>
    Protected Overrides Sub MainDataViewRefresh()

        'If you do not return from editing the grid and go to the main entry form the data needs to be updated
        'if the next journal entry is still loading when the search data view is refreshed.  The search data view
        'is refreshed and the store note records event gets run before this code has a chance to save them.

        If dcMainDataControl.DataGroup <> grdDetail.DataGroup Then
            grdDetail.DataView = dcMainDataControl.SearchDataView
            If mintLastSavedEntry > 0 Then
                Dim ugrLastSaved As UltraGridRow = grdDetail.SearchGrid(SU.Fields.TransactionKey.ToString, -1, mintLastSavedEntry)
                If Not ugrLastSaved Is Nothing Then
                    grdDetail.ActiveRow = ugrLastSaved
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Main group discards the edits to the current record. Grid group reloads the whole search
    ''' view instead, which drops unsaved grid edits.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString
                    dcMainDataControl.DataCancelChanges()
                Case DataGroups.GridEntry.ToString
                    dcMainDataControl.SearchDataViewRefresh()
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub RecordDelete()
        ' The key is kept before the base delete so the following refresh can try to reselect it.
        mintLastSavedEntry = dcMainDataControl.PrimaryKey
        MyBase.RecordDelete()
    End Sub

    ''' <summary>
    ''' Completes the record before the base save writes it. In the main group it stamps the batch
    ''' key and entry type, and splits the single net amount into DebitValue and CreditValue
    ''' according to the row's DebitDefault flag. In the grid group the batch's additional values go
    ''' to all grid rows through the business layer.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString
                    Select Case e.Selection
                        Case NortaNix.SearchSelection.None, _
                             NortaNix.SearchSelection.Valid
                            ' Only a None or Valid selection is stamped; other selections leave
                            ' the row untouched.
                            Dim drTransaction As DataRow = e.SelectedDataRow
                            drTransaction(SU.Fields.BatchKey.ToString) = BatchKey
                            Dim bolDebit As Boolean = EVDEREL.EVDERELMisc.BooleanValue(drTransaction, SU.Fields.DebitDefault.ToString)
                            drTransaction(SU.Fields.DebitValue.ToString) = DebitValue(bolDebit, txtNetEntry.TextBoxValue)
                            drTransaction(SU.Fields.CreditValue.ToString) = CreditValue(bolDebit, txtNetEntry.TextBoxValue)
                            drTransaction(SU.Fields.TransactionTypeKey.ToString) = EntryType()
                    End Select
                Case DataGroups.GridEntry.ToString
                    mBusLayer.SaveAdditionalValues(grdDetail, mdrAdditionalValues)
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)
        Try
            ' Base handling runs first so the primary key and grid data reflect the finished save.
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)

            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                'set the active row to the last transaction saved
                mintLastSavedEntry = dcMainDataControl.PrimaryKey
                ' Selects the saved entry in the grid and totals its account, fund and reference.
                grdDetail.ActiveRow = grdDetail.SearchGrid(dcMainDataControl.PrimaryKeyName.ToString, -1, mintLastSavedEntry)

                BatchTotals(dcMainDataControl.EditDataRow)
            Else
                ' In grid mode the totals follow the active row, or all reset to zero with the
                ' batch total recomputed when no row is active.
                If Not grdDetail.ActiveRow Is Nothing Then
                    Dim drActiveRow As DataRow = CType(grdDetail.ActiveRow.ListObject, DataRowView).Row
                    BatchTotals(drActiveRow)
                Else
                    'Set batch totals net to $0, no entries made yet.
                    BatchTotals()
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After a grid row is deleted, the totals are recomputed from the rows that remain. The batch
    ''' total row is always rebuilt, whether or not a row is still active.
    ''' </summary>
    Private Sub grdDetail_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdDetail.ButtonClicked
        Try

            If e.Operation = ButtonPressed.DeleteButtonPressed And dcMainDataControl.DataGroup = grdDetail.DataGroup Then
                ' With no active row, these three-argument calls write zeros directly into the
                ' account, fund and reference total rows.
                If grdDetail.ActiveRow Is Nothing Then
                    GridTotals("RowKey = 'ChartOfAccountNumber'", 0, 0)
                    GridTotals("RowKey = 'FundNumber'", 0, 0)
                    GridTotals("RowKey = 'TransactionReferenceNumber'", 0, 0)
                    ZeroFyTotals()
                Else
                    ' The account key goes into the filter unquoted and the fund inside single
                    ' quotes, matching their column types. The reference is quoted through
                    ' SQLExpression.
                    GridTotals(SU.Fields.ChartOfAccountKey.ToString + " = " + grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value.ToString, "RowKey = 'ChartOfAccountNumber'", 0, 0)
                    GridTotals(SU.Fields.FundNumber.ToString + " = '" + grdDetail.ActiveRow.Cells(SU.Fields.FundNumber.ToString).Text + "'", "RowKey = 'FundNumber'", 0, 0)
                    GridTotals(SU.Fields.TransactionReferenceNumber.ToString + " = " & EVDERELData.SQLExpression(grdDetail.ActiveRow.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "Text"), "RowKey='TransactionReferenceNumber'", 0, 0)
                    SetFyTotals(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, grdDetail.ValidationMessage(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString)))
                End If
                GridTotals("", "RowKey = 'Total'", 0, 0)
                grdTotals.ColumnFormat()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDetail.Click, grdDetail.AfterRowActivate
        ' Runs only in grid mode, where grdDetail.DataGroup equals the form's group, and only once
        ' the totals table exists.
        If Not grdDetail.ActiveRow Is Nothing And dcMainDataControl.DataGroup = grdDetail.DataGroup And Not grdTotals.DataView Is Nothing Then
            With grdDetail.ActiveRow
                ' A linked invoice or purchase order number locks CodeDescription to
                ' activate-only; otherwise it stays editable.
                If Not (.Cells(SU.Fields.InvoiceNumber.ToString).Text = "" And _
                    .Cells(SU.Fields.PurchaseOrderNumber.ToString).Text = "") Then
                    .Cells(SU.Fields.CodeDescription.ToString).Activation = Activation.ActivateOnly
                Else
                    .Cells(SU.Fields.CodeDescription.ToString).Activation = Activation.AllowEdit
                End If
                ' A row without an account, such as the blank add row, zeroes the account and fund
                ' totals and clears the remembered entry key.
                If .Cells(SU.Fields.ChartOfAccountKey.ToString).Text = "" Then
                    GridTotals("RowKey = 'ChartOfAccountNumber'", 0, 0)
                    GridTotals("RowKey = 'FundNumber'", 0, 0)
                    ZeroFyTotals()

                    mintLastSavedEntry = 0
                Else
                    mintLastSavedEntry = EVDERELNumbers.IntegerValue(.Cells(SU.Fields.TransactionKey.ToString).Value)
                    GridTotals(SU.Fields.ChartOfAccountKey.ToString + " = " + EVDEREL.EVDERELNumbers.IntegerValue(.Cells(SU.Fields.ChartOfAccountKey.ToString).Value).ToString, "RowKey = 'ChartOfAccountNumber'", 0, 0)
                    GridTotals(SU.Fields.FundNumber.ToString + " = '" + .Cells(SU.Fields.FundNumber.ToString).Text + "'", "RowKey = 'FundNumber'", 0, 0)
                    SetFyTotals(.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, grdDetail.ValidationMessage(.Cells(SU.Fields.ChartOfAccountKey.ToString)))
                End If
                ' The reference and batch totals are recomputed for every activated row, including
                ' one without an account.
                GridTotals(SU.Fields.TransactionReferenceNumber.ToString + " = " & EVDERELData.SQLExpression(.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "Text"), "RowKey='TransactionReferenceNumber'", 0, 0)
                GridTotals("", "RowKey='Total'", 0, 0)
                grdTotals.ColumnFormat()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Each grid cell edit commits the row first with Update, so DataTable.Compute sees the new
    ''' value, then refreshes only the totals that depend on that column. These calls use the
    ''' search-column overload, which matches rows on one column value.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdDetail.CellValidated
        'Only one or the other is populated can not be both.
        Select Case e.Cell.Column.Key
            Case SU.Fields.ChartOfAccountKey.ToString
                e.Row.Update()
                GridTotals(SU.Fields.ChartOfAccountKey.ToString, e.Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, "RowKey = 'ChartOfAccountNumber'")
                GridTotals(SU.Fields.FundNumber.ToString, e.Row.Cells(SU.Fields.FundNumber.ToString).Text, "RowKey = 'FundNumber'")
                grdTotals.ColumnFormat()

                ' A cleared account cell resets the budget panels instead of looking up account
                ' key DBNull.
                If e.Cell.Value Is System.DBNull.Value Then
                    ZeroFyTotals()
                Else
                    SetFyTotals(e.Cell.Value, grdDetail.ValidationMessage(e.Cell))
                End If
            ' A change of amount affects every total row, the batch total included.
            Case SU.Fields.DebitValue.ToString, SU.Fields.CreditValue.ToString
                e.Row.Update()
                GridTotals(SU.Fields.ChartOfAccountKey.ToString, e.Row.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, "RowKey = 'ChartOfAccountNumber'")
                GridTotals(SU.Fields.FundNumber.ToString, e.Row.Cells(SU.Fields.FundNumber.ToString).Text, "RowKey = 'FundNumber'")
                GridTotals(SU.Fields.TransactionReferenceNumber.ToString, e.Row.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "RowKey = 'TransactionReferenceNumber'")
                GridTotals("", "", "RowKey = 'Total'")
                grdTotals.ColumnFormat()
            Case SU.Fields.TransactionReferenceNumber.ToString
                e.Row.Update()
                GridTotals(SU.Fields.TransactionReferenceNumber.ToString, e.Row.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "RowKey = 'TransactionReferenceNumber'")
                GridTotals("", "", "RowKey = 'Total'")
                grdTotals.ColumnFormat()
            ' Locks EntityID while an invoice key or purchase order key is present, the grid
            ' version of TextBoxesValidated.
            Case SU.Fields.EntityID.ToString, SU.Fields.PurchaseOrderKey.ToString
                'grid edit row mode has not been exited so the flag has not been set.
                If Not (e.Row.Cells(SU.Fields.InvoiceKey.ToString).Text = "" And _
                    e.Row.Cells(SU.Fields.PurchaseOrderKey.ToString).Text = "") Then
                    e.Row.Cells(SU.Fields.EntityID.ToString).Activation = Activation.ActivateOnly
                Else
                    e.Row.Cells(SU.Fields.EntityID.ToString).Activation = Activation.AllowEdit
                End If
        End Select

    End Sub

    ''' <summary>
    ''' A change between Debit and Credit moves the pending amount to the other column of the
    ''' running totals.
    ''' </summary>
    Private Sub txtDebitCredit_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDebitCredit.TextBoxValidated
        GridTotals(txtDebitCredit.Name)
    End Sub

    Private Sub txtNetEntry_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtNetEntry.TextBoxValidated

        ' A negative amount becomes positive and the side is swapped. Example: -100 as Debit
        ' becomes 100 as Credit, so stored amounts are never negative. Option Compare Text makes
        ' the "Debit"/"Credit" checks case-insensitive.
        If txtNetEntry.TextBoxValue < 0 Then
            txtNetEntry.NewData(-txtNetEntry.TextBoxValue, e.ValidateCode) 'set it to true to force a change of debit to credit
            If txtDebitCredit.TextBoxText = "Debit" Then
                txtDebitCredit.NewData("Credit", ValidationCodes.Validated)
            ElseIf txtDebitCredit.TextBoxText = "Credit" Then
                txtDebitCredit.NewData("Debit", ValidationCodes.Validated)
            End If
        End If

        TextBoxValidated_Totals(sender, e)

    End Sub

    ''' <summary>
    ''' Handles the reference and account controls and is also called by the net amount handler. On
    ''' Changed or Validated it refreshes the running totals for the sender. On ForceChange with
    ''' empty text in the grid group it clears the control's validation state.
    ''' </summary>
    Private Sub TextBoxValidated_Totals(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtReferenceNumber.TextBoxValidated, txtChartOfAccountKey.TextBoxValidated
        Try
            Select Case e.ValidateCode
                Case ValidationCodes.Changed, _
                     ValidationCodes.Validated
                    Select Case CType(sender, SuControlParent).Name  'and the cell value has been updated.
                        Case txtChartOfAccountKey.Name
                            ' When the amount is still 0, the selector takes the Debit/Credit
                            ' value stored in its Tag, which EditAdditional fills from the row's
                            ' DebitDefault.
                            If Not txtDebitCredit.Tag.ToString = "" And _
                                txtNetEntry.TextBoxValue = 0 Then
                                txtDebitCredit.NewData("", EVDEREL.EVDERELMisc.ToBoolean(txtDebitCredit.Tag), ValidationCodes.Valid)
                            End If
                            SetFyTotals(txtChartOfAccountKey.PrimaryKeyValue, txtChartOfAccountKey.ValidationMessageReference)
                    End Select
                    ' The sender's name tells GridTotals(SenderName) which total rows to refresh.
                    GridTotals(CType(sender, SuControlParent).Name)
                Case ValidationCodes.ForceChange
                    If CType(sender, SuControlParent).TextBoxText = "" And _
                        dcMainDataControl.DataGroup = DataGroups.GridEntry.ToString Then
                        CType(sender, SuControlParent).ValidationChange("", "", ValidationCodes.None)
                    End If

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes every total row for the account, fund and reference of the given entry, plus the
    ''' batch total. Nothing falls back to the all-zero reset.
    ''' </summary>
    Private Sub BatchTotals(ByVal dr As DataRow)
        If dr Is Nothing Then
            BatchTotals()
            Exit Sub
        End If
        Try

            ' Filters match the formats used by the grid handlers: unquoted integer account key,
            ' quoted fund number, SQLExpression for the reference.
            GridTotals(SU.Fields.ChartOfAccountKey.ToString + " = " + EVDERELNumbers.IntegerValue(dr(SU.Fields.ChartOfAccountKey.ToString)).ToString, "RowKey='ChartOfAccountNumber'", 0, 0)
            GridTotals(SU.Fields.FundNumber.ToString + " = '" + dr(SU.Fields.FundNumber.ToString).ToString + "'", "RowKey='FundNumber'", 0, 0)

            GridTotals(SU.Fields.TransactionReferenceNumber.ToString + " = " + EVDERELData.SQLExpression(dr(SU.Fields.TransactionReferenceNumber.ToString), "Text"), "RowKey='TransactionReferenceNumber'", 0, 0)

            ' An empty filter sums all rows, so the batch total covers every entry in the grid
            ' table.
            GridTotals("", "RowKey='Total'", 0, 0)
            grdTotals.ColumnFormat()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Resets the account, fund and reference totals to zero and recomputes only the batch total.
    ''' Skipped while the form closes, when the grids may be gone.
    ''' </summary>
    Private Sub BatchTotals()
        Try
            If FormIsClosing Then
                Exit Sub
            End If

            If grdTotals.DataView Is Nothing Then
                ' The totals table is built once. Its four rows have RowKeys equal to the field
                ' names ChartOfAccountNumber, FundNumber, TransactionReferenceNumber and "Total",
                ' the values every RowKey filter in this class selects.
                Dim dtsGridTotals As New dsGridTotals

                'Column titles are set by the column titles.
                dtsGridTotals.TransactionTotalsAddRow(dtsGridTotals, SU.Fields.ChartOfAccountNumber.ToString, "Chart of Account", 0, 0)
                dtsGridTotals.TransactionTotalsAddRow(dtsGridTotals, SU.Fields.FundNumber.ToString, "Fund", 0, 0)
                dtsGridTotals.TransactionTotalsAddRow(dtsGridTotals, SU.Fields.TransactionReferenceNumber.ToString, "Reference", 0, 0)
                dtsGridTotals.TransactionTotalsAddRow(dtsGridTotals, "Total", "Batch Total", 0, 0)
                Dim dtvGridTotals As New DataView
                dtvGridTotals.Table = dtsGridTotals.TransactionTotals
                grdTotals.DataView = dtvGridTotals

            End If

            ' Three-argument overload: writes zeros directly without summing.
            GridTotals("RowKey = 'ChartOfAccountNumber'", 0, 0)
            GridTotals("RowKey = 'FundNumber'", 0, 0)
            GridTotals("RowKey = 'TransactionReferenceNumber'", 0, 0)
            GridTotals("", "RowKey = 'Total'", 0, 0)
            grdTotals.ColumnFormat()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the amount typed in the main panel, not yet saved, on top of the sums of saved rows. It
    ''' returns when no side is chosen, and falls back to BatchTotals when the account has no fund.
    ''' The sender decides which rows refresh: the account skips the reference total, the reference
    ''' skips account and fund, and only other senders update the batch total.
    ''' </summary>
    Private Sub GridTotals(ByVal SenderName As String)
        Try

            If txtDebitCredit.PrimaryKeyValue Is System.DBNull.Value Then
                Exit Sub
            End If
            Dim bolDebit As Boolean = CBool(txtDebitCredit.PrimaryKeyValue)
            Dim decDebit As Decimal
            Dim decCredit As Decimal

            ' Fund comes from the account control's search row; an account without a fund leaves
            ' nothing to group by.
            Dim strFund As String = EVDERELStrings.ToString(txtChartOfAccountKey.SearchDataRowField(SU.Fields.FundNumber, True))
            If strFund = "" Then
                BatchTotals()
                Exit Sub
            End If

            ' The pending amount goes into exactly one side; the other stays 0.
            If bolDebit Then
                decDebit = txtNetEntry.TextBoxValue
            Else
                decCredit = txtNetEntry.TextBoxValue
            End If

            Dim intModifiedEntryKey As Integer = 0
            If Not dcMainDataControl.EditDataRow Is Nothing Then
                intModifiedEntryKey = EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString)
            End If
            ' A new or never-saved entry has no row of its own in the grid table, so the pending
            ' amount is simply added. Example: saved debits of 300 on account 12 plus a pending
            ' debit of 50 gives 350.
            If dcMainDataControl.DataIsNew Or intModifiedEntryKey = 0 Then
                If SenderName <> txtChartOfAccountKey.Name Then
                    GridTotals(SU.Fields.TransactionReferenceNumber.ToString + " = " + EVDERELData.SQLExpression(txtReferenceNumber.TextBoxText, "Text"), "RowKey='TransactionReferenceNumber'", decDebit, decCredit)
                End If

                If SenderName <> txtReferenceNumber.Name Then 'added so reference total does not keep adding for every entry to that reference number
                    GridTotals(SU.Fields.ChartOfAccountKey.ToString + " = " + EVDEREL.EVDERELNumbers.IntegerValue(txtChartOfAccountKey.PrimaryKeyValue).ToString, "RowKey='ChartOfAccountNumber'", decDebit, decCredit)
                    GridTotals(SU.Fields.FundNumber.ToString + " = '" + strFund + "'", "RowKey='FundNumber'", decDebit, decCredit)
                End If

                If Not SenderName = txtChartOfAccountKey.Name And Not SenderName = txtReferenceNumber.Name Then 'if from first edit control (the chart of account) don't need to add amount because grid is now after total
                    GridTotals("", "RowKey='Total'", decDebit, decCredit)
                    Exit Sub
                End If
            Else
                If SenderName <> txtChartOfAccountKey.Name Then 'if from first edit control (the chart of account) don't need to add amount because grid is now after total
                    ' An entry already saved is in the grid table with its old amount, so its own
                    ' TransactionKey is excluded and the current amount added instead. Example:
                    ' entry 7 saved at 100 and now 150, others 300: the total shows 450, not 550.
                    GridTotals(SU.Fields.TransactionReferenceNumber.ToString + " = " & EVDERELData.SQLExpression(txtReferenceNumber.TextBoxText, "Text") + " And TransactionKey <> " + dcMainDataControl.EditDataRow(SU.Fields.TransactionKey.ToString).ToString, "RowKey='TransactionReferenceNumber'", decDebit, decCredit)
                End If

                If SenderName <> txtReferenceNumber.Name Then 'added so reference total does not keep adding for every entry to that reference number
                    GridTotals(SU.Fields.ChartOfAccountKey.ToString + " = " + EVDEREL.EVDERELNumbers.IntegerValue(txtChartOfAccountKey.PrimaryKeyValue).ToString + " And TransactionKey <> " + dcMainDataControl.EditDataRow(SU.Fields.TransactionKey.ToString).ToString, "RowKey='ChartOfAccountNumber'", decDebit, decCredit)
                    GridTotals(SU.Fields.FundNumber.ToString + " = '" + strFund + "' And TransactionKey <> " + dcMainDataControl.EditDataRow(SU.Fields.TransactionKey.ToString).ToString, "RowKey='FundNumber'", decDebit, decCredit)
                End If

                If Not SenderName = txtChartOfAccountKey.Name And Not SenderName = txtReferenceNumber.Name Then 'if from first edit control (the chart of account) don't need to add amount because grid is now after total
                    ' The batch total excludes the edited entry's saved row too, then adds the
                    ' pending amount.
                    GridTotals("TransactionKey <> " + dcMainDataControl.EditDataRow(SU.Fields.TransactionKey.ToString).ToString, "RowKey='Total'", decDebit, decCredit)
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sums CreditValue and DebitValue over grdDetail's underlying table, not the filtered view,
    ''' skipping null amounts. It adds the passed seed amounts and writes the results into the
    ''' totals row picked by RowKey. Returns when the grid has no data view yet.
    ''' </summary>
    Private Sub GridTotals(ByVal Filter As String, ByVal RowKey As String, ByVal Debit As Decimal, ByVal Credit As Decimal)
        If grdDetail.DataView Is Nothing Then
            Exit Sub
        End If
        Dim Table As DataTable
        Try
            Dim filterCredit As String
            Dim filterDebit As String
            Table = grdDetail.DataView.Table
            ' Empty filter means all rows that have an amount.
            If Filter = "" Then
                filterCredit = "Not " & SU.Fields.CreditValue.ToString & " Is Null"
                filterDebit = "Not " & SU.Fields.DebitValue.ToString & " Is Null"
            ElseIf Filter = "TransactionReferenceNumber = ''" Then
                ' A blank reference filter also matches null references, so entries without a
                ' reference are totalled together with those holding an empty string.
                filterCredit = "(" & Filter & " or TransactionReferenceNumber is Null)" & " And Not " & SU.Fields.CreditValue.ToString & " Is Null"
                filterDebit = "(" & Filter & " or TransactionReferenceNumber is Null)" & " And Not " & SU.Fields.DebitValue.ToString & " Is Null"
            Else
                filterCredit = Filter & " And Not " & SU.Fields.CreditValue.ToString & " Is Null"
                filterDebit = Filter & " And Not " & SU.Fields.DebitValue.ToString & " Is Null"
            End If

            ' Compute returns DBNull when no row matches, which is why the result goes through
            ' DecimalValue before being added.
            Credit += EVDEREL.EVDERELNumbers.DecimalValue(Table.Compute("Sum(" + SU.Fields.CreditValue.ToString + ")", filterCredit))
            Debit += EVDEREL.EVDERELNumbers.DecimalValue(Table.Compute("Sum(" + SU.Fields.DebitValue.ToString + ")", filterDebit))

            ' The combined amounts replace whatever the totals row held before.
            GridTotals(RowKey, Debit, Credit)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds an equality filter from a column name and value. An empty column name or value falls
    ''' back to summing every row into the given total row.
    ''' </summary>
    Private Sub GridTotals(ByVal SearchColumnKey As String, ByVal SearchValue As Object, ByVal RowKey As String)
        Try
            If SearchColumnKey = "" Or EVDEREL.EVDERELStrings.ToString(SearchValue) = "" Then
                GridTotals("", RowKey, CDec(0), CDec(0))
            Else
                ' SQLExpression formats the value for the filter according to its type.
                GridTotals(SearchColumnKey + "=" + EVDERELData.SQLExpression(SearchValue), RowKey, CDec(0), CDec(0))
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Writes into the first totals row matched by the select expression; an expression matching no
    ''' row changes nothing.
    ''' </summary>
    Private Sub GridTotals(ByVal RowKey As String, ByVal Debits As Decimal, ByVal Credits As Decimal)
        Try
            Dim dtbTotals As DataTable = grdTotals.DataView.Table
            Dim drSearch() As DataRow = dtbTotals.Select(RowKey)
            If drSearch.Length = 0 Then
                Exit Sub
            End If
            With CType(drSearch(0), dsGridTotals.TransactionTotalsRow)
                ' BeginEdit/EndEdit wrap the two assignments into one row edit, so the grid sees
                ' one change.
                .BeginEdit()
                .Debits = Debits
                .Credits = Credits
                .EndEdit()
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the account name with its budget and year-to-date actual for the processing month. A
    ''' key of 0 or less, or no processing month, shows zeros.
    ''' </summary>
    Private Sub SetFyTotals(ByVal CoaKey As Object, ByVal CoaName As String)
        Try
            Dim intCoaKey As Integer = EVDERELNumbers.IntegerValue(CoaKey)

            ' IntegerValue turns the Object key, which may be DBNull, into an Integer for this
            ' check and for the lookup.
            If intCoaKey <= 0 Or mdatProcessingMonth = Nothing Then
                ZeroFyTotals()
            ElseIf EVDERELNumbers.IntegerValue(sbFyTotals.Tag) <> intCoaKey Then
                ' The lookup runs only when the key differs from the one held in sbFyTotals.Tag.
                Dim drySelect As DataRow = mBusLayer.GetDataRow(SU.Procedures.[Select].BudgetSearch.ToString,
                   New System.Data.SqlClient.SqlParameter("@ChartOfAccountKey", intCoaKey),
                   New System.Data.SqlClient.SqlParameter("@ProcessingMonth", mdatProcessingMonth))
                sbFyTotals.Panels.Item(FyPanels.COAName).Text = CoaName
                ' "N2" gives two decimals with group separators, e.g. 1234.5 as "1,234.50" under
                ' an en-US culture.
                sbFyTotals.Panels.Item(FyPanels.Budget).Text = "Budget: " & EVDERELNumbers.DecimalValue(drySelect, SU.Fields.UnadjustedBudget.ToString).ToString("N2")
                sbFyTotals.Panels.Item(FyPanels.YearToDate).Text = "Year to Date: " & EVDERELNumbers.DecimalValue(drySelect, SU.Fields.YearToDateActual.ToString).ToString("N2")
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try


    End Sub

    ''' <summary>
    ''' Resets the budget and year-to-date panels and the Tag to 0 so the next account triggers a
    ''' lookup. The account name panel keeps its text.
    ''' </summary>
    Private Sub ZeroFyTotals()
        sbFyTotals.Panels.Item(FyPanels.Budget).Text = "Budget: 0.00"
        sbFyTotals.Panels.Item(FyPanels.YearToDate).Text = "Year to Date: 0.00"
        sbFyTotals.Tag = 0
    End Sub

    ''' <summary>
    ''' Same entity rule as EditAdditional, applied whenever the purchase order or invoice changes.
    ''' </summary>
    Private Sub TextBoxesValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtPurchaseOrderKey.TextBoxValidated, txtInvoiceKey.TextBoxValidated
        txtEntityKey.Editable = txtPurchaseOrderKey.TextBoxText = "" _
            And txtInvoiceKey.TextBoxText = ""
    End Sub

    ''' <summary>
    ''' Adds the vendor check after base validation has passed. Or, not OrElse, evaluates both
    ''' calls, so the invoice and the purchase order both get their message when both fail.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As DataEventArgs)
        If dcMainDataControl.DataValid Then
            If Not ValidateVendor(txtInvoiceKey) Or Not ValidateVendor(txtPurchaseOrderKey) Then
                dcMainDataControl.DataValid = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks that the chosen document belongs to the chosen entity. An unset or DBNull document
    ''' passes. A document without an entity fails. Otherwise the document's VendorKey must equal
    ''' the entity key: entity 15 with an invoice of vendor 15 is marked Validated, vendor 16 is
    ''' marked Invalid with "Does not match vendor".
    ''' </summary>
    Private Function ValidateVendor(ByRef suEntry1 As SUEntry) As Boolean
        Try
            If suEntry1.PrimaryKeyValue IsNot Nothing Then
                If suEntry1.PrimaryKeyValue Is System.DBNull.Value Then
                    Return True
                End If
                ' A document cannot be matched when no entity is chosen, so it is marked invalid
                ' at once.
                If txtEntityKey.PrimaryKeyValue Is Nothing OrElse
                    txtEntityKey.PrimaryKeyValue Is System.DBNull.Value Then
                    suEntry1.ValidationChange("Does not match vendor", "", ValidationCodes.Invalid, True)
                    Return False
                Else

                    'search data
                    Dim drySearch As DataRow = suEntry1.SearchDataRow

                    'look up data
                    If drySearch Is Nothing Then
                        ' Without a search row, the document is looked up by its key through the
                        ' procedure for its control's type.
                        Select Case suEntry1.Name
                            Case txtPurchaseOrderKey.Name
                                drySearch = BusLayer.GetDataRow(SU.Procedures.LookUp.PurchaseOrderLookUp.ToString, "@Key", suEntry1.PrimaryKeyValue)
                            Case txtInvoiceKey.Name
                                drySearch = BusLayer.GetDataRow(SU.Procedures.LookUp.InvoiceLookUp.ToString, "@Key", suEntry1.PrimaryKeyValue)
                        End Select
                    End If

                    If EVDERELNumbers.IntegerValue(drySearch, SU.Fields.VendorKey.ToString) = CInt(txtEntityKey.PrimaryKeyValue) Then
                        suEntry1.ValidationChange("", "", ValidationCodes.Validated, True)
                    Else
                        suEntry1.ValidationChange("Does not match vendor", "", ValidationCodes.Invalid, True)
                        Return False
                    End If
                End If
            End If
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' After a search in the account or cost center control, the grid's dropdown for that column
    ''' gets the same view so both list the same choices.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suEntry1 As SuControlParent, ByVal SelectedDataRow As System.Data.DataRow)
        Try
            MyBase.SearchDataRowReturned(suEntry1, SelectedDataRow)
            If suEntry1 Is txtChartOfAccountKey Then
                grdDetail.DropDownDataViewRefresh(SU.Fields.ChartOfAccountKey.ToString, 0, txtChartOfAccountKey.SearchDataView)
            ElseIf suEntry1 Is txtCostCenter Then
                grdDetail.DropDownDataViewRefresh(SU.Fields.CostCenterID.ToString, 0, txtCostCenter.SearchDataView)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The reverse direction: a search in a grid cell updates the matching entry control's search
    ''' view, keeping the two in step.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suGrid1 As SuGrid, ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef dr As DataRow)
        MyBase.SearchDataRowReturned(suGrid1, cell, dr)
        'set the combo in the complex controls to search only active lookups for the current column
        If cell.Column.Key = SU.Fields.ChartOfAccountKey.ToString Then
            txtChartOfAccountKey.SetSearchDataView(suGrid1.ColumnDataViewGet(cell.Column.Key), False, False)
        ElseIf cell.Column.Key = SU.Fields.CostCenterID.ToString Then
            txtCostCenter.SetSearchDataView(suGrid1.ColumnDataViewGet(cell.Column.Key), False, False)
        End If
    End Sub

    ''' <summary>
    ''' Switches the form between the entry panel and grid editing. It sets the group, refreshes
    ''' entries and reconfigures the grid, splitters and toolbar. In MainEntry grdDetail.DataGroup
    ''' is set to "" so the grid handlers, which require it to equal the form's group, do nothing.
    ''' In GridEntry it is "GridEntry" so they run.
    ''' </summary>
    Private Sub SetTabProperties(ByVal DataGroup As DataGroups, ByVal DataNew As Boolean)
        Try
            dcMainDataControl.DataGroup = DataGroup.ToString
            Select Case DataGroup
                Case DataGroups.MainEntry
                    ' Main mode shows the entry panel and makes the grid update-only, with no add
                    ' row, no delete button and an edit-only dropdown in column 0.
                    splMjTop.Panel1Collapsed = False
                    mintLastSavedEntry = 0
                    dcMainDataControl.SearchDataViewRefresh()
                    With grdDetail
                        .Editable = GridEditOptions.UpdateOnly
                        .AddBlankLine = False
                        .DeleteButton = False
                        .DisplayLayout.Override.AllowAddNew = AllowAddNew.No
                        .ColumnHide(SuGrid.SpecialColumnKeys.NewButton.ToString, True)
                        .ColumnSort(3)
                        .DataGroup = ""
                        .DropDownListActivation(0, Activation.Disabled)
                        .ColumnStyle(SU.Fields.CodeDescription.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Edit)
                        .ColumnStyle(SU.Fields.InvoiceNumber.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Edit)
                        .ColumnStyle(SU.Fields.PurchaseOrderNumber.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Edit)
                        .ColumnStyle(SU.Fields.EntryDate.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.DateWithoutDropDown)

                        splMJ.SetHeightToControls(panMainEntry)
                        splMjTop.SetWidthToControls(panMainEntry)
                    End With
                    'Data New must be run after the split container is set.
                    If DataNew Then
                        ' DataNew follows the split container layout, per the note above;
                        ' otherwise focus goes to the top control.
                        dcMainDataControl.DataNew()
                    Else
                        TopControl.ControlFocus()
                    End If

                    barMenu.Tools(frmMaint.Tools.[New].ToString).SharedProps.Visible = True
                    barMenu.Tools(frmMaint.Tools.Find.ToString).SharedProps.Visible = True
                    ' Save-and-clear and delete are hidden for read-only users.
                    barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.Visible = Not ReadOnlyRights
                    barMenu.Tools(frmMaint.Tools.Delete.ToString).SharedProps.Visible = Not ReadOnlyRights

                Case DataGroups.GridEntry
                    ' Grid mode collapses the entry panel, adds a template row with tab repeat and
                    ' a delete button column, and enables the dropdown.
                    splMjTop.Panel1Collapsed = True
                    mintLastSavedEntry = 0
                    dcMainDataControl.SearchDataViewRefresh()
                    With grdDetail
                        .DataGroup = DataGroup.ToString
                        .Editable = GridEditOptions.AllowAdd
                        .AddBlankLine = True
                        .DeleteButton = True
                        .DisplayLayout.Override.AllowAddNew = AllowAddNew.TemplateOnTopWithTabRepeat
                        .NewButtonColumn(SuGrid.SpecialColumnKeys.NewButton.ToString, "", .ImageDeleteIndex)

                        .ColumnSort(3)
                        .DropDownListActivation(0, Activation.AllowEdit)
                        .ColumnStyle(SU.Fields.CodeDescription.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton)
                        .ColumnStyle(SU.Fields.InvoiceNumber.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton)
                        .ColumnStyle(SU.Fields.PurchaseOrderNumber.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton)
                        .ColumnStyle(SU.Fields.EntryDate.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Date)

                        If grdTotals.DataView.Count > 0 Then
                            ' Sizes the totals area to its row count plus 3. Example: 4 total rows
                            ' of 20 pixels give a splitter distance of 140.
                            splMJ.SetSplitterDistance((grdTotals.DataView.Count + 3) * grdTotals.Rows(0).Height)
                        End If
                    End With

                    grdDetail.Focus()

                    ' Record-level tools are hidden because grid mode edits all rows at once.
                    barMenu.Tools(frmMaint.Tools.[New].ToString).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.Delete.ToString).SharedProps.Visible = False

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The tab key is parsed into DataGroups, so the tab keys must be the enum names, and
    ''' Enum.Parse throws for any other key. DataNew is True, so entering the main tab starts a
    ''' blank entry.
    ''' </summary>
    Private Sub tscManualJournals_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tscManualJournals.SelectedTabChanged

        Dim enumDataGroup As DataGroups = CType([Enum].Parse(GetType(DataGroups), e.Tab.Key), DataGroups)
        SetTabProperties(enumDataGroup, True)

    End Sub

    ''' <summary>
    ''' Before a tab switch, pending changes are offered for saving. Nothing runs in the designer,
    ''' for hidden tabs or before the form has loaded.
    ''' </summary>
    Private Sub tscManualJournals_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tscManualJournals.SelectedTabChanging
        If DesignMode Then Exit Sub
        If Not e.Tab.Visible Then Exit Sub
        If Not Loaded Then
            Exit Sub
        End If


        Try

            ' ToolClickValidation runs first so the current control is validated before the save
            ' prompt.
            ToolClickValidation()

            Dim intSelectedTab As Integer = e.Tab.Index
            ' Reselecting the current tab asks nothing.
            If intSelectedTab <> intPrevTab Then

                'clear the text
                StatusMessage("")

                Select Case MaintSave(True, False, False)
                    Case DialogResult.Yes
                        intPrevTab = intSelectedTab
                    Case DialogResult.Cancel
                        ' Cancel keeps the current tab and leaves intPrevTab unchanged; any other
                        ' answer records the new tab.
                        e.Cancel = True
                    Case Else
                        intPrevTab = intSelectedTab
                End Select

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the two-row Debit/Credit list for the selector, with True as Debit and False as
    ''' Credit. Callers pass a variable the method replaces.
    ''' </summary>
    Protected Sub SetReferenceTables(ByRef dtDebitCredit As DataTable)
        Try
            dtDebitCredit = New DataTable("DebitCredit")
            dtDebitCredit.Columns.Add(New DataColumn("Code", System.Type.GetType("System.Boolean")))
            dtDebitCredit.Columns.Add(New DataColumn("Description", System.Type.GetType("System.String")))
            dtDebitCredit.Rows.Add(True, "Debit")
            dtDebitCredit.Rows.Add(False, "Credit")
            ' AcceptChanges leaves both rows in the Unchanged state.
            dtDebitCredit.AcceptChanges()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub TransferBatches()
        ' Both transfer tools are hidden first, then shown again by the same journal code rules as
        ' in BatchSet. The Options tool is never hidden here.
        mainMenuBar.Tools(frmMaint.Tools.Transfer.ToString).SharedProps.Visible = False
        mainMenuBar.Tools(frmMaint.Tools.Transfer2.ToString).SharedProps.Visible = False
        Dim dtvJournalList As DataView
        ' Called after a transfer, so it sees the refreshed batch row and entry count.
        If dcMainDataControl.SearchDataView.Count = 0 _
            OrElse EVDERELStrings.StringValue(BatchDataRow, SU.Fields.JournalCode.ToString) <> "GJ" Then  'gl batch record does not have journal code set
            'this batch can only contain one payroll or sales journal
            'but may have any combination
            dtvJournalList = BusLayer.GetDataView(SU.Procedures.Search.GetJournalTypes.ToString)
            For Each dtrJournal As DataRowView In dtvJournalList
                Select Case EVDEREL.EVDERELStrings.StringValue(dtrJournal.Row, SU.Fields.JournalCode.ToString)
                    Case "PJ" 'Payroll Journal
                        'display this journal entry only if the mj batch journal code is not set or and no entries exist in the batch
                        If dcMainDataControl.SearchDataView.Count = 0 _
                            OrElse EVDERELStrings.StringValue(BatchDataRow, SU.Fields.JournalCode.ToString) = "PJ" Then
                            'Payroll journal can only be in this single batch
                            mainMenuBar.Tools(frmMaint.Tools.Transfer.ToString).SharedProps.Visible = True
                            mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
                        End If
                    Case "SJ" 'Sales Journal 
                        'display this journal entry only if the mj batch journal code is not set or and no entries exist in the batch
                        If dcMainDataControl.SearchDataView.Count = 0 _
                            OrElse EVDERELStrings.StringValue(BatchDataRow, SU.Fields.JournalCode.ToString) = "SJ" Then
                            mainMenuBar.Tools(frmMaint.Tools.Transfer2.ToString).SharedProps.Visible = True
                            mainMenuBar.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
                        End If
                End Select
            Next
        End If
    End Sub

    Private Sub TransferSelect(ByVal JournalCode As String)
        Try
            ' Runs a payroll or sales transfer for this batch with the busy indicator shown.
            FormBusy(True, "Transferring entries...")

            'one batch for each type of transfer
            Dim objResults As NortaNix.UpdateResults = CType(BusLayer, Business.GeneralLedger).TransferJournalEntries(JournalCode, BatchDataRow, Me)

            FormBusy(False)
            ' A result with ErrorNumber 0 counts as success, and its message goes to the status
            ' bar. Any other number shows an error with the result message as detail.
            If objResults.ErrorNumber = 0 Then

                ' Reloads the batch row before the tools are recomputed, so TransferBatches reads
                ' the journal code as stored after the transfer.
                BatchDataRow = BusLayer.GetDataRow(SU.Procedures.[Select].GLBatchSelect.ToString, "@Key", BatchKey)
                dcMainDataControl.SearchDataViewRefresh()
                TransferBatches()
                StatusMessage(objResults.ResultMessage)
            Else
                StatusMessage("Error transferring journal.", True, objResults.ResultMessage)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state if an exception left it set.
            If FormIsBusy() Then
                FormBusy(False)
            End If
        End Try

    End Sub

End Class
