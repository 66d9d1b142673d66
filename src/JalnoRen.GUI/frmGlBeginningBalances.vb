' Maintains the beginning-balance entries of one GL processing batch, either one at a time in an
' entry panel (account, net amount and a Debit/Credit selector) or directly in an editable grid.
' The two modes are the DataGroups values: SetTabProperties switches the data control, grid and
' toolbar between them, and the tab events save pending work before any switch. BatchSet loads the
' batch row when the data view is ready and builds the template row that imports and grid saves
' use. A three-row totals grid shows debit and credit sums for the current account, the current
' fund and the whole batch. Those sums come from DataTable.Compute over the detail grid's table,
' plus any amount still being typed in the panel. Option Compare Text makes every string
' comparison here, such as the DataGroup and control-name checks, case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.SuControlParent
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports EVDEREL
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELControls
Imports EVDEREL.EVDERELDataViews
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDataTableRows
Imports JalnoRen.Business.dsImport
Imports JalnoRen.Business.dsGridTotals
Imports NortaNix
Imports Infragistics.Win
Imports System.Data.SqlClient
Imports System.ComponentModel

''' <summary>
''' Overrides the frmGLMaint hooks for loading, saving, cancelling, deleting, importing and
''' printing, and keeps the running totals in step with each of them.
''' </summary>
<CLSCompliant(False)> _
Public Class frmGlBeginningBalances
    Inherits frmGLMaint

    ''' <summary>
    ''' The enum names are used as strings: they are compared with dcMainDataControl.DataGroup and
    ''' parsed from tab keys, so they must match the tab keys exactly.
    ''' </summary>
    Private Enum DataGroups
        MainEntry
        GridEntry
    End Enum
    ''' <summary>
    ''' Journal code handed to reports as their JournalCode parameter.
    ''' </summary>
    Private mstrJournalCode As String = "GJ"
    ''' <summary>
    ''' Transaction key of the last saved, deleted or activated entry, used by MainDataViewRefresh
    ''' to reselect that grid row; zero means there is no row to reselect.
    ''' </summary>
    Private mintLastSavedEntry As Long
    ''' <summary>
    ''' Template AdditionalValues row built in BatchSet from the batch key, processing month and
    ''' beginning-balance entry type; each import gets a new row built from it, and grid saves pass
    ''' it to the business layer.
    ''' </summary>
    Private mdrAdditionalValues As dsImport.AdditionalValuesRow
    ''' <summary>
    ''' Processing month of the loaded batch, read from the batch row in BatchSet.
    ''' </summary>
    Private mdatProcessingMonth As Date
    ''' <summary>
    ''' Set by FileImport when it had to move from the main group to the grid group;
    ''' FileImportComplete moves back and clears the flag.
    ''' </summary>
    Private mbolResetMainDataGroup As Boolean = False

#Region " Windows Form Designer generated code  Constructors "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'This form inherits the base class and is designed to be generic so that the 
        'inherited class can pass any specific or special values

    End Sub

#End Region

#Region " Windows Form Designer "

    ''' <summary>
    ''' Makes the debit/credit selector the validation context of the amount and account controls,
    ''' then binds the selector to a two-row Boolean lookup table.
    ''' </summary>
    Private Sub frmGLBeginningBalance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dt As DataTable

        Try

            ' Pass the debit/credit control to the validation of number controls
            txtNetEntry.ValidationInformation = txtDebitCredit
            txtChartOfAccountKey.ValidationInformation = txtDebitCredit

            ' SetReferenceTables takes this variable ByRef and replaces it with the table it
            ' builds.
            dt = New DataTable
            SetReferenceTables(dt)

            ' The Boolean Code column is the stored value and is hidden, so the user sees only
            ' Debit or Credit.
            With txtDebitCredit
                .KeyFieldName = .DataFieldName
                .ValueMember = "Code"
                .DisplayMember = "Description"
                .SearchDataView = dt.DefaultView
                .ColumnHide("Code", True)
            End With

            ' TopControl is the control focused by BatchSet and by SetTabProperties when they
            ' return to the entry panel.
            TopControl = txtChartOfAccountKey

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs BatchSet each time the data view is loaded, then shows the main entry group without
    ''' starting a new record; the Finally block records the loaded flag even if an exception was
    ''' logged.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            'if data is loaded
            ' set the main datagroup because the data is in the selected dataview

            BatchSet()
            SetTabProperties(DataGroups.MainEntry, False)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    ''' <summary>
    ''' Saves any pending entry first; a Cancel answer aborts the tool. After the transfer dialog
    ''' closes, FileImportComplete refreshes the grid and totals whatever the dialog did.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Select Case e.Tool.Key
            Case frmMaint.Tools.AccountTransferOptions.ToString()
                Dim dsImportSpecs As New dsImport
                ' The dialog is given the batch row, the search procedure and the
                ' beginning-balance entry type, so the transfers it creates belong to this batch.
                Dim frmTransfer As New frmGlAccountTransfer
                frmTransfer.EntryType = SU.LookUpValues.EntryTypes.BeginningBalance
                frmTransfer.TransactionDescription = "Beginning Balance"
                frmTransfer.BatchDataRow = BatchDataRow
                frmTransfer.ProcedureSearch = ProcedureSearch
                SubFormPermission(frmTransfer)
                frmTransfer.ShowDialog(Me)
                frmTransfer.Dispose()
                FileImportComplete()
        End Select
    End Sub

    ''' <summary>
    ''' A Cancel answer to the save prompt returns focus to the previous control and stops. Imports
    ''' work against the grid group, so a main-group form is switched over first and remembers to
    ''' switch back.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        'Data is the group names in "Entry Types, order is important to match the tab index

        Try

            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                dcMainDataControl.PreviousControl.ControlFocus()
                Exit Sub
            End If

            ' True only when the form is not already in the grid group.
            mbolResetMainDataGroup = (dcMainDataControl.DataGroup <> DataGroups.GridEntry.ToString())

            If mbolResetMainDataGroup Then
                SetTabProperties(DataGroups.GridEntry, False)
            End If

            ' Hands the grid, business layer, tool caption and key, table name and ID column to
            ' the shared import/export routine.
            FileImportExportOption(grdDetail, mBusLayer, e.Tool.SharedProps.Caption, True, grdDetail.DataTableName, e.Tool.Key, grdDetail.IDColumnKeyFieldName)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Each import gets its own AdditionalValues row built from the template row, so every import
    ''' carries the batch key, processing month and entry type.
    ''' </summary>
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As dsImport, ByVal ToolKey As String)
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(mdrAdditionalValues))
    End Sub

    ''' <summary>
    ''' Restores the main group if FileImport switched away, then reloads the grid, recomputes
    ''' totals, clears the active row and resets DataIsChanged so the refreshed data does not raise
    ''' a save prompt.
    ''' </summary>
    Protected Overrides Sub FileImportComplete()
        If mbolResetMainDataGroup Then
            SetTabProperties(DataGroups.MainEntry, False)
            mbolResetMainDataGroup = False
        End If

        dcMainDataControl.SearchDataViewRefresh(grdDetail.DataGroup)
        BatchTotals()
        grdDetail.ActiveRow = Nothing
        dcMainDataControl.DataIsChanged = False
        Activate()
    End Sub

    ''' <summary>
    ''' The journal code is set before the base class adds its own report defaults.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        ReportDefaults.SetValues(SU.RwParameterTypes.JournalCode, mstrJournalCode)
        MyBase.ReportParametersSet(ReportDefaults)
    End Sub

    Protected Overrides Sub PrintGrid()
        PrintGrid(grdDetail, grdTotals)
    End Sub

    ''' <summary>
    ''' Clearing the Tag marks the panel as a new entry; TextBoxValidated_Totals only clears the
    ''' selector when the Tag holds an indicator. The totals are then rebuilt with no pending
    ''' amount.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        txtDebitCredit.Tag = ""

        BatchTotals()
    End Sub

    ''' <summary>
    ''' Loads a saved row into the panel. Its DebitIndicator goes into both Tags, and the selector
    ''' is set from whichever amount is larger. For example, Credits 100 and Debits 0 gives 100 &gt;
    ''' 0, so False (Credit) is chosen; Debits 100 and Credits 0 chooses True (Debit). When the two
    ''' are equal the selector is left unchanged.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            txtChartOfAccountKey.Tag = e.SelectedDataRow(SU.Fields.DebitIndicator.ToString()).ToString()
            txtDebitCredit.Tag = e.SelectedDataRow(SU.Fields.DebitIndicator.ToString()).ToString()
            If DecimalValue(e.SelectedDataRow(SU.Fields.Credits.ToString())) - _
                        DecimalValue(e.SelectedDataRow(SU.Fields.Debits.ToString())) > 0 Then
                'There is no debit value so the debit value is cleared
                txtDebitCredit.NewData("", False, ValidationCodes.NoValidation)
            ElseIf (DecimalValue(e.SelectedDataRow(SU.Fields.Debits.ToString())) - _
                        DecimalValue(e.SelectedDataRow(SU.Fields.Credits.ToString())) > 0) Then
                txtDebitCredit.NewData("", True, ValidationCodes.NoValidation)
            End If

            ' The sign is carried by the selector, so a net of -250 is shown as 250.
            If txtNetEntry.TextBoxValue < 0 Then
                txtNetEntry.NewData(-txtNetEntry.TextBoxValue, ValidationCodes.NoValidation)
            End If

            ' Shows the totals for this row's account and fund, plus the batch.
            BatchTotals(e.SelectedDataRow)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Loading a row is not an edit, so the changed flag is reset even if an exception was
            ' logged.
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the grid only while it is not itself the data group, which happens in main entry
    ''' mode, where SetTabProperties blanks the grid's DataGroup. The last saved entry is then
    ''' reselected by TransactionKey; when SearchGrid finds no row, the active row is left alone.
    ''' </summary>
    Protected Overrides Sub MainDataViewRefresh()
        If dcMainDataControl.DataGroup <> grdDetail.DataGroup Then
            grdDetail.DataView = dcMainDataControl.SearchDataView

            If mintLastSavedEntry > 0 Then
                Dim row As UltraWinGrid.UltraGridRow

                row = grdDetail.SearchGrid(SU.Fields.TransactionKey.ToString(), -1, mintLastSavedEntry)
                If row IsNot Nothing Then

                    grdDetail.ActiveRow = row
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' In main entry mode pending panel edits are discarded; in grid mode the search view is
    ''' reloaded, which drops unsaved grid edits.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString()
                    dcMainDataControl.DataCancelChanges()
                Case DataGroups.GridEntry.ToString()
                    dcMainDataControl.SearchDataViewRefresh()
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The deleted key is remembered before the base delete. After the refresh SearchGrid finds no
    ''' matching row, so no row is activated.
    ''' </summary>
    Protected Overrides Sub RecordDelete()
        mintLastSavedEntry = dcMainDataControl.PrimaryKey
        MyBase.RecordDelete()
    End Sub

    ''' <summary>
    ''' Called for each row that needs extra fields before saving. In main entry mode, added or
    ''' changed rows get the batch key, the batch processing month as date, a fixed description, the
    ''' entry type, and the net amount split into Debits or Credits by the row's indicator. Deleted
    ''' rows are not touched. In grid mode the whole grid is saved through the business layer with
    ''' the template row.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        ' This sub is called for each identified additional table that needs special processing.
        ' Need to determine which additional table should be saved
        Dim rw As DataRow
        Dim bolCredit As Boolean

        Try
            Select Case dcMainDataControl.DataGroup
                Case DataGroups.MainEntry.ToString()
                    Select Case e.Selection
                        Case SearchSelection.RowAdded, SearchSelection.RowChanged
                            rw = e.SelectedDataRow
                            rw(SU.Fields.BatchKey.ToString()) = BatchKey
                            rw(SU.Fields.TransactionDate.ToString()) = _
                                BatchDataRow(SU.Fields.ProcessingMonth.ToString())
                            rw(SU.Fields.TransactionDescription.ToString()) = "Beginning Balance"

                            ' DebitValue and CreditValue receive the same indicator and net amount
                            ' and fill the two columns from them.
                            bolCredit = BooleanValue(rw, SU.Fields.DebitIndicator.ToString())
                            rw(SU.Fields.Debits.ToString()) = DebitValue(bolCredit, txtNetEntry.TextBoxValue)
                            rw(SU.Fields.Credits.ToString()) = CreditValue(bolCredit, txtNetEntry.TextBoxValue)
                            rw(SU.Fields.TransactionType.ToString()) = SU.LookUpValues.EntryTypes.BeginningBalance

                    End Select

                Case DataGroups.GridEntry.ToString()
                    mBusLayer.SaveAdditionalValues(grdDetail, mdrAdditionalValues)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The base class finishes the save first. In main entry mode the newly set primary key becomes
    ''' the last saved entry, its grid row is activated and its totals are shown. In grid mode the
    ''' totals follow the active grid row, or the whole batch when no row is active.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try
            Dim dr As DataRow

            MyBase.SaveDone(errorNumber, Message, ErrorDetail)

            'the datacontrol object (SU.LookUpValue.DataGroup.MainEnty), the primary key is set
            'so if we are in the main Entry screen we can find the last saved key
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString() Then
                mintLastSavedEntry = dcMainDataControl.PrimaryKey
                grdDetail.ActiveRow = grdDetail.SearchGrid(dcMainDataControl.PrimaryKeyName.ToString(), -1, mintLastSavedEntry)

                BatchTotals(dcMainDataControl.EditDataRow)
                Exit Sub
            End If

            If grdDetail.ActiveRow IsNot Nothing Then
                ' Grid rows are bound to DataRowView objects, so the underlying DataRow is taken
                ' from the list object.
                dr = DirectCast(grdDetail.ActiveRow.ListObject, DataRowView).Row

                BatchTotals(dr)
            Else
                BatchTotals()
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: the batch row is read first because the title, the template row and the
    ''' grid validation all use it. Business layers are bound before SearchDataViewRefresh fills the
    ''' grid, and a new blank record is started before the splitters are sized to the entry panel.
    ''' </summary>
    Private Sub BatchSet()
        'set the batch info for display and other processing
        Dim dsImportSpecs As dsImport
        Try
            ' Reads the batch row with BatchKey as the @Key parameter.
            BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.ProcessingBatchSelect.ToString(), "@Key", BatchKey)
            mdatProcessingMonth = CDate(BatchDataRow(SU.Fields.ProcessingMonth.ToString()))
            Me.Text = "Beginning Balance Entries - " & BatchDataRow(SU.Fields.BatchDescription.ToString()).ToString


            'select only the data for the current batch that is not split to do subsidiary entries
            SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@BatchKey", BatchKey)}
            dcMainDataControl.BatchKey = BatchKey
            grdDetail.ValidationInformation = BatchDataRow

            'Set the datagroup and datasearchview
            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

            'Fill dsImportSpecs to get a new Additional Values row from
            dsImportSpecs = New dsImport

            'Fill the new AdditionalValues row for the imports
            mdrAdditionalValues = dsImportSpecs.AdditionalValuesNewRow(BatchKey, _
                   CDate(BatchDataRow(SU.Fields.ProcessingMonth.ToString())), SU.LookUpValues.EntryTypes.BeginningBalance)
            dsImportSpecs.Dispose()

            SetBusinessLayer(panMainEntry, DataGroups.MainEntry.ToString())
            ' The grid's account column uses the same lookup view as the panel's account control,
            ' so both offer the same accounts.
            grdDetail.ColumnDataViewSet(SU.Fields.ChartOfAccountKey.ToString(), txtChartOfAccountKey.SearchDataView)
            SetBusinessLayer(grdDetail)
            SetBusinessLayer(grdTotals)
            splMain.Visible = True

            Me.Activate()
            TopControl.ControlFocus()
            grdDetail.Initialized = False
            dcMainDataControl.SearchDataViewRefresh()   'This sets the main grid
            dcMainDataControl.DataNew()
            splMain.SetHeightToControls(panMainEntry)
            splTop.SetWidthToControls(panMainEntry)
            ' Sorts on column index 3, the same index SetTabProperties uses in both modes.
            grdDetail.ColumnSort(3)

            TopControl.ControlFocus()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the batch header form for editing.
    ''' </summary>
    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmGlBeginningBalancesBatch)
    End Sub

    ''' <summary>
    ''' When a grid row is deleted in grid mode the totals are rebuilt. With no active row, the
    ''' account and fund rows are set straight to zero. Otherwise they are recomputed for the active
    ''' row's account key and fund number, for example ChartOfAccountKey = 42 and FundNumber = '10',
    ''' before the batch total.
    ''' </summary>
    Private Sub grdDetail_ButtonClicked(ByVal sender As Object, _
                    ByVal e As SasControls.GridEventArgs) Handles grdDetail.ButtonClicked
        Try
            If e.Operation = ButtonPressed.Delete And dcMainDataControl.DataGroup = grdDetail.DataGroup Then
                If grdDetail.ActiveRow Is Nothing Then
                    GridTotals("RowKey = 'ChartOfAccountNumber'", 0, 0)     'chart of account totals
                    GridTotals("RowKey = 'FundNumber'", 0, 0)     'Fund Totals
                Else
                    GridTotals("ChartOfAccountKey = " & grdDetail.ActiveRow.Cells( _
                                                SU.Fields.ChartOfAccountKey.ToString()).Value.ToString(), "RowKey = 'ChartOfAccountNumber'", 0, 0)     'chart of account totals
                    GridTotals(SU.Fields.FundNumber.ToString() & " = '" & grdDetail.ActiveRow.Cells( _
                                                SU.Fields.FundNumber.ToString()).Text & "'", "RowKey = 'FundNumber'", 0, 0)     'Fund Totals

                End If

                GridTotals("", "RowKey = 'Total'", 0, 0)
                grdTotals.ColumnFormat()

            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Handles both Click and AfterRowActivate. It only acts in grid mode once the totals table
    ''' exists. A row with no account, such as the add-new template row, zeroes the account and fund
    ''' totals and forgets the last saved entry. Otherwise it remembers that row's TransactionKey
    ''' and shows the totals for its account and fund.
    ''' </summary>
    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) _
           Handles grdDetail.Click, grdDetail.AfterRowActivate
        Dim rw As UltraWinGrid.UltraGridRow

        Try
            If grdDetail.ActiveRow IsNot Nothing And dcMainDataControl.DataGroup = grdDetail.DataGroup _
                   And Not grdTotals.DataView Is Nothing Then
                rw = grdDetail.ActiveRow

                If rw.Cells(SU.Fields.ChartOfAccountKey.ToString()).Text = "" Then
                    GridTotals("RowKey = 'ChartOfAccountNumber'", 0, 0)     'chart of account totals
                    GridTotals("RowKey = 'FundNumber'", 0, 0)     'Fund Totals
                    mintLastSavedEntry = 0
                Else
                    mintLastSavedEntry = IntegerValue(rw.Cells(SU.Fields.TransactionKey.ToString()).Value)
                    GridTotals("ChartOfAccountKey = " & rw.Cells( _
                                                SU.Fields.ChartOfAccountKey.ToString()).Value.ToString(), "RowKey = 'ChartOfAccountNumber'", 0, 0)     'chart of account totals
                    GridTotals(SU.Fields.FundNumber.ToString() & " = '" & rw.Cells( _
                                                SU.Fields.FundNumber.ToString()).Text & "'", "RowKey = 'FundNumber'", 0, 0)     'Fund Totals
                End If

                GridTotals("", "RowKey='Total'", 0, 0)

                grdTotals.ColumnFormat()
                rw = Nothing
            End If

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Each branch first calls Update so the cell edit is written to the DataRow before Compute
    ''' reads the table. An account change refreshes only the account and fund rows. An amount
    ''' change also refreshes the batch total, and a department change refreshes only the batch
    ''' total.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal Sender As Object, _
        ByVal e As SasControls.GridEventArgs) Handles grdDetail.CellValidated

        Try
            Select Case e.Cell.Column.Key
                Case SU.Fields.ChartOfAccountNumber.ToString()
                    e.Row.Update()
                    ' This overload falls back to unfiltered sums when the cell text is empty.
                    GridTotals(SU.Fields.ChartOfAccountNumber.ToString(), e.Cell.Row.Cells(SU.Fields.ChartOfAccountKey.ToString()).Text, _
                                "RowKey = 'ChartOfAccountNumber'")
                    GridTotals(SU.Fields.FundNumber.ToString(), e.Cell.Row.Cells(SU.Fields.FundNumber.ToString()).Text, _
                                "RowKey = 'FundNumber'")
                    grdTotals.ColumnFormat()

                Case SU.Fields.Debits.ToString(), SU.Fields.Credits.ToString()
                    e.Row.Update()
                    GridTotals(SU.Fields.ChartOfAccountNumber.ToString(), e.Cell.Row.Cells(SU.Fields.ChartOfAccountKey.ToString()).Text, _
                                "RowKey = 'ChartOfAccountNumber'")
                    GridTotals(SU.Fields.FundNumber.ToString(), e.Cell.Row.Cells(SU.Fields.FundNumber.ToString()).Text, _
                                "RowKey = 'FundNumber'")
                    GridTotals("", "", "RowKey = 'Total'")
                    grdTotals.ColumnFormat()

                Case SU.Fields.DepartmentKey.ToString()
                    e.Row.Update()
                    GridTotals("", "", "RowKey = 'Total'")
                    grdTotals.ColumnFormat()

            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The selector's name is never the net control's name, so this recalculation leaves the batch
    ''' total row untouched.
    ''' </summary>
    Private Sub txtDebitCredit_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtDebitCredit.TextBoxValidated
        GridTotals(txtDebitCredit.Name)
    End Sub

    ''' <summary>
    ''' On a valid or empty value the totals are recalculated with the pending amount. Leaving the
    ''' account control on an existing entry, one whose Tag holds an indicator, with a zero net
    ''' clears the selector while keeping the Tag's indicator. In grid mode a blank panel control
    ''' that reports BlankNotAllowed has its validation reset to None, so the hidden panel does not
    ''' block grid work.
    ''' </summary>
    Private Sub TextBoxValidated_Totals(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtChartOfAccountKey.TextBoxValidated, txtNetEntry.TextBoxValidated
        Dim strName As String

        Try
            Select Case e.ValidateCode
                Case ValidationCodes.Valid, ValidationCodes.ControlEmpty
                    strName = DirectCast(sender, SasControls.SuControlParent).Name
                    If strName = txtChartOfAccountKey.Name Then
                        If txtDebitCredit.Tag.ToString() <> "" And _
                                txtNetEntry.TextBoxValue = 0 Then
                            ' Clear the debit/credit field becuase there is no numeric value assocoated with this
                            txtDebitCredit.NewData("", ToBoolean(txtDebitCredit.Tag), ValidationCodes.Essential)

                        End If
                    End If
                    GridTotals(strName)

                Case ValidationCodes.BlankNotAllowed
                    If DirectCast(sender, SasControls.SuControlParent).TextBoxText = "" And dcMainDataControl.DataGroup = DataGroups.GridEntry.ToString() Then
                        DirectCast(sender, SasControls.SuControlParent).ValidationChange("", "", ValidationCodes.None)
                    End If

            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Recomputes the account and fund rows for one saved row, plus the batch total, with no
    ''' pending amount. IntegerValue keeps the account filter numeric, while the fund number is
    ''' quoted as text.
    ''' </summary>
    Private Sub BatchTotals(ByVal dr As DataRow)
        Try
            GridTotals(SU.Fields.ChartOfAccountKey.ToString() & " = " & IntegerValue(dr(SU.Fields.ChartOfAccountKey.ToString())).ToString(), "RowKey='ChartOfAccountNumber'", 0, 0)     'chart of account totals
            GridTotals(SU.Fields.FundNumber.ToString() & " = '" & dr(SU.Fields.FundNumber.ToString()).ToString() & "'", "RowKey='FundNumber'", 0, 0)     'Fund Totals
            GridTotals("", "RowKey='Total'", 0, 0)
            grdTotals.ColumnFormat()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' The first call builds the totals table with rows keyed ChartOfAccountNumber, FundNumber and
    ''' Total. These keys are what the RowKey filters elsewhere select. Every call then zeroes the
    ''' account and fund rows and sums the whole batch.
    ''' </summary>
    Private Sub BatchTotals()
        Dim dsGridTotal As dsGridTotals

        Try
            If grdTotals.DataView Is Nothing Then
                dsGridTotal = New dsGridTotals
                dsGridTotal.TransactionTotalsAddRow(dsGridTotal, SU.Fields.ChartOfAccountNumber.ToString(), "Chart of Account", 0, 0)
                dsGridTotal.TransactionTotalsAddRow(dsGridTotal, SU.Fields.FundNumber.ToString(), "Fund", 0, 0)
                dsGridTotal.TransactionTotalsAddRow(dsGridTotal, "Total", "Batch Total", 0, 0)

                Dim dv As New DataView
                dv.Table = dsGridTotal.TransactionTotals

                grdTotals.DataView = dv
                grdTotals.ColumnHeader(dsGridTotals.Fields.Debits.ToString(), "Debits")
                grdTotals.ColumnHeader(dsGridTotals.Fields.Credits.ToString(), "Credits")
            End If

            ' The (String, Decimal, Decimal) overload writes the given values directly, so these
            ' two rows are set to zero rather than computed.
            GridTotals("RowKey = 'ChartOfAccountNumber'", 0, 0)     'chart of account totals
            GridTotals("RowKey = 'FundNumber'", 0, 0)     'Fund Totals
            GridTotals("", "RowKey = 'Total'", 0, 0)     'Batch Totals
            grdTotals.ColumnFormat()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the amount being typed in the panel to the saved sums. It exits while no debit/credit
    ''' is chosen, and resets to whole-batch totals when the account has no fund. The indicator
    ''' decides which of the two amounts receives the net. For a new entry the saved sums are simply
    ''' increased. For an existing one its own TransactionKey is excluded, so its old value is not
    ''' counted next to the new one. For example, if entry 7 was saved as 100 and 150 is typed, the
    ''' sum becomes the other rows plus 150. The batch total only changes when the net amount
    ''' control sent the call.
    ''' </summary>
    Private Sub GridTotals(ByVal SenderName As String)
        'Description: Grid total values are accumulated to the class level variables for totals.  The calling routine passes the
        'name of the entry control, the row description and if all values that do not match.  The class level variable 
        'is updated with the current value if it has been changed.  This routine can also be used to clear  
        'totals (i.e zero the totals).  To clear the totals a row description is sent, but all other values are omitted

        Dim bolCredit As Boolean
        Dim decDebit As Decimal
        Dim decCredit As Decimal
        Dim intTransactionKey As Integer
        Dim strFund As String
        Try
            If txtDebitCredit.PrimaryKeyValue Is DBNull.Value Then
                Exit Sub
            End If

            ' Recalculate all of the batch total when the chart of account is changed.
            strFund = EVDERELStrings.ToString(txtChartOfAccountKey.SearchDataRowField(SU.Fields.FundNumber, True))
            If strFund = "" Then
                BatchTotals()
                Exit Sub
            End If

            bolCredit = CType(txtDebitCredit.PrimaryKeyValue, Boolean)
            If bolCredit Then
                decCredit = txtNetEntry.TextBoxValue
            Else
                decDebit = txtNetEntry.TextBoxValue
            End If
            intTransactionKey = 0
            If Not dcMainDataControl.EditDataRow Is Nothing Then
                intTransactionKey = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString())
            End If

            If dcMainDataControl.DataIsNew Or intTransactionKey = 0 Then
                GridTotals("ChartOfAccountKey = " & txtChartOfAccountKey.PrimaryKeyValue.ToString(), "RowKey='ChartOfAccountNumber'", decCredit, decDebit)     'chart of account totals
                GridTotals(SU.Fields.FundNumber.ToString() & " = '" & strFund & "'", "RowKey='FundNumber'", decCredit, decDebit)     'Fund Totals

                'If the net is entered then adjust the total net for all entries.
                If SenderName = txtNetEntry.Name Then
                    GridTotals("", "RowKey='Total'", decCredit, decDebit)
                End If
            Else
                GridTotals("ChartOfAccountKey = " & txtChartOfAccountKey.PrimaryKeyValue.ToString() _
                    & " And TransactionKey <> " & IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString()).ToString(), "RowKey='ChartOfAccountNumber'", decCredit, decDebit)     'chart of account totals
                GridTotals(SU.Fields.FundNumber.ToString() & " = '" & strFund & "' And TransactionKey <> " _
                    & dcMainDataControl.EditDataRow(SU.Fields.TransactionKey.ToString()).ToString(), "RowKey='FundNumber'", decCredit, decDebit)     'Fund Totals

                'If the net is entered then adjust the total net for all entries.
                If SenderName = txtNetEntry.Name Then
                    GridTotals("TransactionKey <> " & IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString()).ToString(), "RowKey='Total'", decCredit, decDebit)     'Batch Totals
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Sums Credits and Debits separately over the detail table. Each sum has its own Not ... Is
    ''' Null condition added after any filter, for example FundNumber = '10' And Not Credits Is
    ''' Null. The amounts passed in are added to the sums before the totals row selected by RowKey
    ''' is written. The method does nothing while the grid has no data view.
    ''' </summary>
    Private Sub GridTotals(ByVal Filter As String, ByVal RowKey As String, ByVal Debit As Decimal, ByVal Credit As Decimal)

        If grdDetail.DataView Is Nothing Then
            Exit Sub
        End If

        Try
            With grdDetail.DataView.Table
                Dim strCreditFilter As String
                Dim strDebitFilter As String

                If Filter = "" Then
                    strCreditFilter = "Not " & SU.Fields.Credits.ToString() & " Is Null"
                    strDebitFilter = "Not " & SU.Fields.Debits.ToString() & " Is Null"
                Else
                    strCreditFilter = Filter & " And Not " & SU.Fields.Credits.ToString() & " Is Null"
                    strDebitFilter = Filter & " And Not " & SU.Fields.Debits.ToString() & " Is Null"
                End If

                Credit = Credit + DecimalValue(.Compute("Sum(" & SU.Fields.Credits.ToString() & ")", strCreditFilter))
                Debit = Debit + DecimalValue(.Compute("Sum(" & SU.Fields.Debits.ToString() & ")", strDebitFilter))

                GridTotals(RowKey, Debit, Credit)
            End With

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' An empty column key or value gives whole-table sums. Otherwise the filter is the column key,
    ''' '=' and the value as formatted by SelectString.
    ''' </summary>
    Private Sub GridTotals(ByVal SearchColumnKey As String, ByVal SearchValue As String, ByVal RowKey As String)
        Try
            If SearchColumnKey = "" Or SearchValue = "" Then
                GridTotals("", RowKey, 0, 0)
                Exit Sub
            End If
            GridTotals(SearchColumnKey & "=" & SelectString(SearchValue), RowKey, 0, 0)

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes one totals row chosen by a Select expression such as RowKey='Total'. If no row
    ''' matches, nothing is written; any exception, including one from a missing totals view, is
    ''' logged.
    ''' </summary>
    Private Sub GridTotals(ByVal RowKey As String, ByVal Debits As Decimal, ByVal Credits As Decimal)

        Dim dt As DataTable
        Dim rw() As DataRow

        Try
            dt = grdTotals.DataView.Table
            rw = dt.Select(RowKey)
            If rw.Length = 0 Then
                Exit Sub
            End If
            With DirectCast(rw(0), dsGridTotals.TransactionTotalsRow)
                .BeginEdit()
                .Debits = Debits
                .Credits = Credits
                .EndEdit()
            End With
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' The data group is set first because the refresh and the mode checks in the grid handlers
    ''' read it. Main entry mode shows the panel, makes the grid view-only without a blank line or
    ''' delete column, and blanks the grid's DataGroup so MainDataViewRefresh rebinds it. Grid mode
    ''' hides the panel, lets the grid edit rows with an add-new row at the bottom, and hides the
    ''' record-level tools.
    ''' </summary>
    Private Sub SetTabProperties(ByVal DataGroup As DataGroups, ByVal DataNew As Boolean)
        Try
            dcMainDataControl.DataGroup = DataGroup.ToString()

            Select Case DataGroup
                Case DataGroups.MainEntry
                    splTop.Panel1Collapsed = False
                    dcMainDataControl.SearchDataViewRefresh()
                    With grdDetail
                        .Editable = GridEditOptions.View
                        .AddBlankLine = False
                        .DeleteButton = False
                        .DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
                        .ColumnHide(SuGrid.SpecialColumnKeys.DeleteRow.ToString(), True)
                        .ColumnSort(3)
                        .DataGroup = ""
                        .DropDownListActivation(0, Infragistics.Win.UltraWinGrid.Activation.Disabled)
                        ' The totals table is created lazily by BatchTotals, so it may not exist
                        ' yet on the first call.
                        If grdTotals.DataView IsNot Nothing AndAlso grdTotals.DataView.Count > 0 Then
                            ' Sizes the top pane to the totals rows plus three extra rows; three
                            ' rows 20 pixels high give (3 + 3) * 20 = 120.
                            splMain.SetSplitterDistance((grdTotals.DataView.Count + 3) * grdTotals.Rows(0).Height)
                        Else    ' The datacount has not been set so use the default sizes
                            splMain.SetHeightToControls(panMainEntry)
                        End If
                        splTop.SetWidthToControls(panMainEntry)

                    End With
                    If DataNew Then
                        dcMainDataControl.DataNew()
                    Else
                        TopControl.ControlFocus()
                    End If
                    barMenu.Tools(frmMaint.Tools.New.ToString()).SharedProps.Visible = True
                    barMenu.Tools(frmMaint.Tools.Find.ToString()).SharedProps.Visible = True

                    ' Save-and-clear and Delete are only offered to users without read-only
                    ' rights.
                    barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString()).SharedProps.Visible = Not ReadOnlyRights
                    barMenu.Tools(frmMaint.Tools.Delete.ToString()).SharedProps.Visible = Not ReadOnlyRights

                Case DataGroups.GridEntry
                    splTop.Panel1Collapsed = True
                    ' The last saved entry is forgotten so a later refresh does not reselect a row
                    ' from the other mode.
                    mintLastSavedEntry = 0
                    dcMainDataControl.SearchDataViewRefresh()
                    With grdDetail
                        .DataGroup = DataGroup.ToString()   'we just want to refresh the data but this form is a brute
                        .Editable = GridEditOptions.GridEntryOnly
                        .AddBlankLine = True
                        .DeleteButton = True
                        .DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.TemplateOnBottom
                        .NewButtonColumn(SuGrid.SpecialColumnKeys.DeleteRow.ToString(), "", .ImageDeleteIndex)
                        .ColumnSort(3)
                        .DropDownListActivation(0, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                        If grdTotals.DataView.Count > 0 Then
                            splMain.SetSplitterDistance((grdTotals.DataView.Count + 3) * grdTotals.Rows(0).Height)
                        End If
                    End With

                    grdDetail.Focus()
                    barMenu.Tools(frmMaint.Tools.New.ToString()).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.Find.ToString()).SharedProps.Visible = False

                    barMenu.Tools(frmMaint.Tools.SaveAndClear.ToString()).SharedProps.Visible = False
                    barMenu.Tools(frmMaint.Tools.Delete.ToString()).SharedProps.Visible = False
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tab keys must be DataGroups names, because Enum.Parse turns the key into the mode; a new
    ''' record is started when returning to main entry.
    ''' </summary>
    Private Sub tscManualJournals_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tscManualJournals.SelectedTabChanged
        Dim dg As DataGroups
        dg = CType(System.Enum.Parse(GetType(DataGroups), e.Tab.Key), DataGroups)
        SetTabProperties(dg, True)
    End Sub

    ''' <summary>
    ''' Nothing happens in the designer, for hidden tabs or before the form has loaded. Otherwise
    ''' the controls are validated and, when the target is a different tab, pending changes are
    ''' offered for saving. A Cancel answer keeps the current tab; any other answer records the
    ''' target as the previous tab.
    ''' </summary>
    Private Sub tscManualJournals_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tscManualJournals.SelectedTabChanging
        If DesignMode Then Exit Sub
        If Not e.Tab.Visible Then Exit Sub
        If Not Loaded Then Exit Sub

        Try
            ToolClickValidation()   'cannot leave the current tab without the tags being valid
            Select Case e.Tab.Index
                Case Is <> intPrevTab
                    StatusMessage("")
                    Select Case MaintSave()
                        Case Windows.Forms.DialogResult.Yes
                            intPrevTab = e.Tab.Index
                        Case Windows.Forms.DialogResult.Cancel
                            e.Cancel = True
                    End Select
                    If Not e.Cancel Then intPrevTab = e.Tab.Index
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the caller's table with a two-row lookup, True for Debit and False for Credit.
    ''' AcceptChanges leaves both rows unchanged so they are not treated as edits.
    ''' </summary>
    Protected Sub SetReferenceTables(ByRef dtDebitCredit As DataTable)
        Try
            dtDebitCredit = New DataTable("DebitCredit")
            dtDebitCredit.Columns.Add(New DataColumn("Code", GetType(Boolean)))
            dtDebitCredit.Columns.Add(New DataColumn("Description", GetType(String)))

            dtDebitCredit.Rows.Add(New Object() {True, "Debit"})
            dtDebitCredit.Rows.Add(New Object() {False, "Credit"})
            dtDebitCredit.AcceptChanges()

        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
