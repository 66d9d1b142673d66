' Maintains the cash-receipt transactions of one batch through two data groups: a single-record
' entry panel (MainEntry) and an editable detail grid (GridEntry), switched by tab. At load,
' validation links between the lookup fields are set up. BatchSet then reads the batch row, binds
' the panel and both grids and starts a blank entry, and SetTabProperties puts the grid in
' read-only panel mode. A five-row totals grid is refilled by the GridTotals overloads, which sum
' NetEntry over the detail table with a filter; while a panel entry is being typed, its unsaved
' amount is added and the saved copy of the edited row is left out. Status-bar panels show fiscal
' budget and year-to-date figures for the chart of account, along with the account description and
' the received-from name. Option Compare Text makes every string comparison in this file
' case-insensitive.
Option Compare Text

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Windows.Forms
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinStatusBar


<System.CLSCompliant(False)> _
Partial Public Class frmGLCashReceipts
    Inherits frmGLMaint

#Region "Class level variables"

    ''' <summary>
    ''' Transaction key of the row last saved from the panel or activated in the grid.
    ''' MainDataViewRefresh uses it to reselect that row after a refresh, and 0 means there is
    ''' nothing to reselect.
    ''' </summary>
    Private mintLastSavedEntry As Long
    ''' <summary>
    ''' Built once per batch in BatchSet, then used as the template for the additional-values rows
    ''' of file imports and of grid saves.
    ''' </summary>
    Private drAdditionalValues As dsImport.AdditionalValuesRow
    ''' <summary>
    ''' The member values (Budget = 0, YearToDate = 1) are used directly as panel indexes into
    ''' sbFyTotals, so their order must match the panel order.
    ''' </summary>
    Private Enum FyPanels
        Budget
        YearToDate
    End Enum
    ''' <summary>
    ''' The member values are used as panel indexes into sbRefs: Ref1 holds the chart of account
    ''' description and Ref2 the received-from name.
    ''' </summary>
    Private Enum RefPanels
        Ref1
        Ref2
    End Enum
    ' The following is for the data control data groups.
    Private Enum DataGroups
        ''' <summary>
        ''' Member names, via ToString, are compared with the data control's DataGroup strings and
        ''' parsed from tab keys, so the tab keys must equal these names exactly.
        ''' </summary>
        MainEntry
        GridEntry
    End Enum
    ''' <summary>
    ''' Taken from the batch row. Until it is set it holds the default Date value, which SetFyTotals
    ''' treats as "no month" and answers by zeroing the figures.
    ''' </summary>
    Private mdatProcessingMonth As Date
#End Region

    ''' <summary>
    ''' Links the lookup controls for validation: the description depends on chart of account and
    ''' entity, and cash account and chart of account reference each other.
    ''' </summary>
    Private Sub frmGLCashReceipts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim colControlList As New List(Of SuControlParent)

        ' Account which is being used to get the required account rules
        colControlList.Add(txtChartOfAccountKey)
        colControlList.Add(txtEntityKey)
        txtTransactionDescription.ValidationInformation = colControlList
        txtCashAccountKey.ValidationInformation = txtChartOfAccountKey
        txtChartOfAccountKey.ValidationInformation = txtCashAccountKey
        txtEntityKey.ValidationInformation = txtChartOfAccountKey
        ' In a custom format string, "/" becomes the current culture's date separator, so the
        ' default text follows regional settings.
        txtEntryDate.DefaultText = DateTime.Today.ToString("MM/dd/yyyy")
        ' BatchSet, AddNew paths and SetTabProperties all send focus back to this control.
        TopControl = txtChartOfAccountKey        'set focus to the first field on the form

    End Sub

    ''' <summary>
    ''' BatchSet must run first so the batch row, bindings and totals grid exist. SetTabProperties
    ''' is passed False because BatchSet has already started a new record.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        BatchSet()
        SetTabProperties(DataGroups.MainEntry, False)
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub

    ''' <summary>
    ''' Any exception is logged and the remaining steps are skipped, which can leave the form only
    ''' partly bound.
    ''' </summary>
    Private Sub BatchSet()

        Dim dsImportSpecs As dsImport

        Try

            ' Get the Batch record for the batch selected in frmGLBatches
            BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.BatchSelect.ToString, "@Key", BatchKey)

            ' Store the processing month for the batch being processed
            mdatProcessingMonth = CDate(BatchDataRow(SU.Fields.ProcessingMonth.ToString))

            ' Form Text
            Me.Text = "Cash Receipts - " & BatchDataRow(SU.Fields.Identifier.ToString).ToString

            ' Main Data Control
            Me.SearchParameters = New System.Data.IDbDataParameter() {New SqlParameter("@BatchKey", BatchKey)}
            ' The data control is scoped to the batch, and the grid receives the whole batch row
            ' for its cell validation.
            dcMainDataControl.BatchKey = BatchKey
            grdDetail.ValidationInformation = BatchDataRow

            ' Set the data group to the main data group. This will cause topcontrol to have focus
            dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup

            ' Get the USer Defined name fields
            dsImportSpecs = New dsImport
            ' Only the created row is kept; the dataset that created it is disposed right away.
            drAdditionalValues = dsImportSpecs.AdditionalValuesNewRow(BatchKey, Date.MinValue, 815)
            dsImportSpecs.Dispose()
            ' Binds the panel controls under the "MainEntry" group name, which the Select Case
            ' checks in this file compare against.
            SetBusinessLayer(panMainEntry, DataGroups.MainEntry.ToString)

            ' The grid's chart-of-account and cash-account columns share the panel lookups' search
            ' views, so both list the same rows.
            grdDetail.ColumnDataViewSet(SU.Fields.ChartOfAccountKey.ToString, txtChartOfAccountKey.SearchDataView)
            grdDetail.ColumnDataViewSet(SU.Fields.CashAccountKey.ToString, txtCashAccountKey.SearchDataView)

            ' Data Source Binding for the controls in the grid
            SetBusinessLayer(grdDetail)

            ' Data Source for the totals grid
            SetBusinessLayer(grdTotals)

            ' Set processing month for validation purposes
            txtEntryDate.ValidationInformation = mdatProcessingMonth

            ' show all tables on the screen
            splCashReceipts.Visible = True

            ' set focus to the to the first field on the form
            Me.Activate()
            TopControl.ControlFocus()

            ' Make sure that the grid display is not locked
            grdDetail.Initialized = False

            ' Loads the batch's transactions through the @BatchKey search parameter, then opens a
            ' blank record in the panel.
            dcMainDataControl.SearchDataViewRefresh()
            dcMainDataControl.DataNew()

            ' 06/26/2019 Check if screen is setup for current user
            If ScreenPreferencesSetupScreen(panMainEntry, grdDetail, 0, 0, True) = False Then

                ' Set up all the preferences if the user doesn't have any set up
                grdDetail.ColumnSort(3)
                ' These defaults apply only when ScreenPreferencesSetupScreen returns False,
                ' meaning the user has no saved layout.
                splCashReceipts.SetHeightToControls(panMainEntry)       ' Adjust splitter on right side
                splTop.SetWidthToControls(panMainEntry)                 ' Adjust splitter on left side
                TopControl.ControlFocus()                               ' Set to first control

            End If

        Catch ex As Exception
            ' Errors are only logged, never rethrown, so the form stays open.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub BatchEdit()
        ' Passes a new instance of the batch form for the base class to use.
        MyBase.BatchEdit(New frmGlCashReceiptsBatches)
    End Sub

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As dsImport, ByVal ToolKey As String)

        ' Each import gets a fresh row made from the template stored in BatchSet; ToolKey is not
        ' used here.
        dsImportSpecs.AdditionalValues.Rows.Add(dsImportSpecs.AdditionalValuesNewRow(drAdditionalValues))

    End Sub

    Protected Overrides Sub FileImportComplete()

        ' Reloads the grid group's view so imported rows appear, recomputes totals, clears the
        ' grid selection and goes back to the panel group.
        dcMainDataControl.SearchDataViewRefresh(grdDetail.DataGroup)
        BatchTotals()                                   ' Update totals
        grdDetail.ActiveRow = Nothing
        dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
        Me.Activate()

    End Sub

    ''' <summary>
    ''' During file import, EntryDate and CashAccountKey are never treated as required; every other
    ''' control keeps its own Required setting.
    ''' </summary>
    Protected Overrides Function FileImportControlRequired(ByVal ctl As JalnoRen.Interfaces.ISasControls) As Boolean

        ' Main Data Control
        Select Case CType(ctl.DataFieldName, SU.Fields)
            Case SU.Fields.EntryDate, SU.Fields.CashAccountKey
                Return False
        End Select
        Return ctl.Required

    End Function

    Protected Overrides Sub PrintGrid()
        ' Prints the detail grid together with the totals grid.
        PrintGrid(grdDetail, grdTotals)
    End Sub

#Region "dcMainDataControl Events"

    ''' <summary>
    ''' Resets the side panels for a new blank record. ZeroFyTotals also clears the cached account
    ''' Tag, so the next SetFyTotals call queries again.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)

        ZeroFyTotals()                                              ' Sets the annual budget and ytd spend to zero
        ' Clears the description default so the previous record's text does not carry into the new
        ' one.
        txtTransactionDescription.DefaultText = ""                  ' clear the description
        ' Has no effect while the chart of account text is shorter than the fund length, so any
        ' earlier filter stays in place.
        CashAccountFilter() ' filter the cash account field
        ' With no row passed, the category rows drop to 0 and only the batch total row shows the
        ' sum.
        BatchTotals()
        ReceivedFromReference("")
        ChartOfAccountDescription("")

    End Sub

    ''' <summary>
    ''' Fills the side panels for the selected record. The Finally block resets DataIsChanged so
    ''' this setup never marks the record as edited, even when a step fails.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        Try
            ' Set the default for the description ad set the filter on cash account
            txtTransactionDescription.DefaultText = EVDERELStrings.StringValue(e.SelectedDataRow, SU.Fields.Description.ToString)
            CashAccountFilter()
            ' Fills the chart, cash account, fund and receipt rows with the saved totals that
            ' match this record.
            BatchTotals(e.SelectedDataRow)
            SetFyTotals(txtChartOfAccountKey.PrimaryKeyValue, txtChartOfAccountKey.ValidationMessageReference)
            ReceivedFromReference(txtEntityKey.ValidationMessageReference)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the grid is not in the data control's current group, that is, in panel mode.
    ''' It rebinds the grid and reselects the row saved last. In grid mode the grid already owns the
    ''' view.
    ''' </summary>
    Protected Overrides Sub MainDataViewRefresh()

        If dcMainDataControl.DataGroup <> grdDetail.DataGroup Then
            grdDetail.DataView = dcMainDataControl.SearchDataView
            If mintLastSavedEntry > 0 Then
                ' search grid for last saved record
                Dim drSelected As UltraGridRow
                drSelected = grdDetail.SearchGrid(SU.Fields.TransactionKey.ToString, -1, mintLastSavedEntry)
                If drSelected IsNot Nothing Then grdDetail.ActiveRow = drSelected
            End If
        End If

    End Sub

    ''' <summary>
    ''' In panel mode, pending panel edits are discarded. In grid mode, the search view is reloaded
    ''' instead. Any other group does nothing.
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
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs before the save. In panel mode it edits the selected row in place so the base save
    ''' writes these fields. In grid mode it stores the additional values from the template row.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)

        Try
            Dim drEdit As DataRow

            Select Case dcMainDataControl.DataGroup

                Case DataGroups.MainEntry.ToString
                    drEdit = e.SelectedDataRow
                    ' New batch detail
                    If e.Selection = SearchSelection.NewItem Then
                        ' Set batch key and entry type
                        drEdit(SU.Fields.BatchKey.ToString) = BatchKey
                        ' Only new rows get the batch key and entry type; existing rows keep the
                        ' values they already have.
                        drEdit(SU.Fields.EntryTypeKey.ToString) = LookUpValues.EntryTypes.BatchTransaction
                    End If
                    ' set the debit value if net debit, otherwise set the credit value to the net entry amount
                    drEdit(SU.Fields.Debit.ToString) = DebitValue(False, txtNetEntry.TextBoxValue)
                    ' Both columns come from the single net amount, so NetEntry is the only amount
                    ' the user enters.
                    drEdit(SU.Fields.Credit.ToString) = CreditValue(False, txtNetEntry.TextBoxValue)
                Case DataGroups.GridEntry.ToString
                    mBusLayer.SaveAdditionalValues(grdDetail, drAdditionalValues)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' The base completion runs first; the totals are then refreshed for whichever row is now
    ''' current.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal errorNumber As Integer, ByVal Message As String, ByVal ErrorDetail As String)

        Try
            MyBase.SaveDone(errorNumber, Message, ErrorDetail)
            If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
                ' Keeps the saved key so the grid row can be selected now and MainDataViewRefresh
                ' can select it again later.
                mintLastSavedEntry = dcMainDataControl.PrimaryKey
                grdDetail.ActiveRow = grdDetail.SearchGrid(dcMainDataControl.PrimaryKeyName.ToString, -1, mintLastSavedEntry)
                BatchTotals(dcMainDataControl.EditDataRow)
            Else
                If grdDetail.ActiveRow IsNot Nothing Then
                    Dim drSelected As DataRow
                    ' The grid rows wrap DataRowView items, so the underlying DataRow is reached
                    ' through ListObject.
                    drSelected = CType(grdDetail.ActiveRow.ListObject, DataRowView).Row
                    BatchTotals(drSelected)
                Else
                    ' With no active row, only the batch total is shown and the category rows drop
                    ' to 0.
                    BatchTotals()
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

#Region "Grid Events"

    ''' <summary>
    ''' Handles only the grid's Delete button in grid mode. After a deletion it recomputes the
    ''' totals for the row that is now active, or zeroes everything when no row remains active. The
    ''' batch total row is recomputed in both cases.
    ''' </summary>
    Private Sub grdDetail_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdDetail.ButtonClicked

        Try
            If e.Operation = ButtonPressed.Delete And dcMainDataControl.DataGroup = grdDetail.DataGroup Then
                If grdDetail.ActiveRow Is Nothing Then
                    ' These calls use the two-argument overload, which writes the given amount,
                    ' here 0, straight into the matching totals row.
                    GridTotals("RowKey = 'CashAccountNumber'", 0)
                    GridTotals("RowKey = 'ChartOfAccountNumber'", 0)
                    GridTotals("RowKey = 'TransactionReferenceNumber'", 0)
                    GridTotals("RowKey = 'FundNumber'", 0)
                    ZeroFyTotals()
                    ChartOfAccountDescription("")
                Else
                    ' Set the totals
                    GridTotals("CashAccountKey = " & IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.CashAccountKey.ToString).Text), "RowKey = 'CashAccountNumber'", 0)
                    GridTotals("ChartOfAccountKey = " & IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Text), "RowKey = 'ChartOfAccountNumber'", 0)
                    ' Fund numbers are compared as strings, so the value is wrapped in single
                    ' quotes.
                    GridTotals(SU.Fields.FundNumber.ToString & " = '" & grdDetail.ActiveRow.Cells(SU.Fields.FundNumber.ToString).Text & "'", "RowKey = 'FundNumber'", 0)
                    GridTotals("TransactionReferenceNumber = " & SQLExpression(grdDetail.ActiveRow.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "Text"), "RowKey = 'TransactionReferenceNumber'", 0)
                    SetFyTotals(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, grdDetail.ValidationMessage(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString)))
                    ReceivedFromReference(grdDetail.ValidationMessage(grdDetail.ActiveRow.Cells(SU.Fields.EntityKey.ToString)))
                End If
                ' An empty filter becomes "Not NetEntry Is Null", which totals every row that has
                ' an amount.
                GridTotals("", "RowKey = 'Total'", 0)
                grdTotals.ColumnFormat()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Clicking also runs the refresh, because clicking an already-active row raises no activation
    ''' event.
    ''' </summary>
    Private Sub grdDetail_AfterRowActivate(ByVal sender As Object, ByVal e As EventArgs) Handles grdDetail.AfterRowActivate, grdDetail.Click

        GridRowActivated()

    End Sub

    ''' <summary>
    ''' Recomputes the totals and status panels for the active grid row. It needs the grid in edit
    ''' mode and the totals view already built by BatchTotals.
    ''' </summary>
    Private Sub GridRowActivated()

        If grdDetail.ActiveRow IsNot Nothing And dcMainDataControl.DataGroup = grdDetail.DataGroup And grdTotals.DataView IsNot Nothing Then
            ' When the row has no chart of account, the chart and fund rows and the FY panel are
            ' zeroed, and the reselect key is cleared.
            If grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Text = "" Then
                GridTotals("RowKey = 'ChartOfAccountNumber'", 0)
                GridTotals("RowKey = 'FundNumber'", 0)
                ZeroFyTotals()
                ChartOfAccountDescription("")
                mintLastSavedEntry = 0
            Else
                ' Records this row so a later refresh selects it again.
                mintLastSavedEntry = IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.TransactionKey.ToString).Value)
                ' Set totals
                Me.GridTotals("ChartOfAccountKey = " & IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value).ToString, "RowKey = 'ChartOfAccountNumber'", 0)
                GridTotals(SU.Fields.FundNumber.ToString & " = '" & grdDetail.ActiveRow.Cells(SU.Fields.FundNumber.ToString).Text & "'", "RowKey = 'FundNumber'", 0)
                ' Set FY totals
                SetFyTotals(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString).Value, grdDetail.ValidationMessage(grdDetail.ActiveRow.Cells(SU.Fields.ChartOfAccountKey.ToString)))

                ' Set the filter on the drop down column
                grdDetail.DropDownColumnFilterAdd(SU.Fields.CashAccountKey.ToString, SU.Fields.FundNumber.ToString, FilterComparisionOperator.Equals, grdDetail.ActiveRow.Cells(SU.Fields.FundNumber.ToString).Text, True)
            End If
            ' Set reference box
            ReceivedFromReference(grdDetail.ValidationMessage(grdDetail.ActiveRow.Cells(SU.Fields.EntityKey.ToString)))

            ' The check looks at the displayed cash account number, but the filter uses the key
            ' value.
            If grdDetail.ActiveRow.Cells(SU.Fields.CashAccountNumber.ToString).Text = "" Then
                GridTotals("RowKey = 'CashAccountNumber'", 0)
            Else
                GridTotals("CashAccountKey = " & IntegerValue(grdDetail.ActiveRow.Cells(SU.Fields.CashAccountKey.ToString).Value), "RowKey = 'CashAccountNumber'", 0)
            End If
            ' The receipt row and batch total are recomputed whether or not the chart of account
            ' is blank. Spaces around "=" in the RowKey filters make no difference to
            ' DataTable.Select.
            GridTotals("TransactionReferenceNumber = " & SQLExpression(grdDetail.ActiveRow.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "Text"), "RowKey='TransactionReferenceNumber'", 0)
            GridTotals("", "RowKey='Total'", 0)
            grdTotals.ColumnFormat()
        End If

    End Sub

    ''' <summary>
    ''' Row.Update commits the cell edit to the underlying DataRow before any sums run; without it,
    ''' DataTable.Compute would still see the old value.
    ''' </summary>
    Private Sub grdDetail_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdDetail.CellValidated

        Select Case e.Cell.Column.Key
            Case SU.Fields.ChartOfAccountKey.ToString, SU.Fields.CashAccountKey.ToString
                ' Set the Totals Grid
                e.Cell.Row.Update()
                ' This overload filters on the displayed number. A blank value turns into the
                ' whole-batch sum for that row rather than 0.
                GridTotals(SU.Fields.CashAccountNumber.ToString, e.Cell.Row.Cells(SU.Fields.CashAccountNumber.ToString).Text, "RowKey = 'CashAccountNumber'")
                GridTotals(SU.Fields.ChartOfAccountNumber.ToString, e.Cell.Row.Cells(SU.Fields.ChartOfAccountNumber.ToString).Text, "RowKey = 'ChartOfAccountNumber'")
                GridTotals(SU.Fields.FundNumber.ToString, e.Cell.Row.Cells(SU.Fields.FundNumber.ToString).Text, "RowKey = 'FundNumber'")
                grdTotals.ColumnFormat()
                ' Only a chart of account change narrows the cash account drop-down to the same
                ' fund and reloads the FY figures.
                If e.Cell.Column.Key = SU.Fields.ChartOfAccountKey.ToString Then
                    ' Set the filter on the drop down column
                    grdDetail.DropDownColumnFilterAdd(SU.Fields.CashAccountKey.ToString, SU.Fields.FundNumber.ToString, FilterComparisionOperator.Equals, e.Cell.Row.Cells(SU.Fields.FundNumber.ToString).Text, True)
                    ' Set FY Numbers
                    SetFyTotals(e.Cell.Value, grdDetail.ValidationMessage(e.Cell))
                End If

            ' An amount change affects every category row plus the batch total.
            Case SU.Fields.NetEntry.ToString
                ' Update totals grid
                e.Cell.Row.Update()
                GridTotals(SU.Fields.CashAccountNumber.ToString, e.Cell.Row.Cells(SU.Fields.CashAccountNumber.ToString).Text, "RowKey = 'CashAccountNumber'")
                GridTotals(SU.Fields.ChartOfAccountNumber.ToString, e.Cell.Row.Cells(SU.Fields.ChartOfAccountNumber.ToString).Text, "RowKey = 'ChartOfAccountNumber'")
                GridTotals(SU.Fields.FundNumber.ToString, e.Cell.Row.Cells(SU.Fields.FundNumber.ToString).Text, "RowKey = 'FundNumber'")
                GridTotals(SU.Fields.TransactionReferenceNumber.ToString, e.Cell.Row.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "RowKey = 'TransactionReferenceNumber'")
                ' Non Filtered batch total
                GridTotals("", "", "RowKey = 'Total'")
                grdTotals.ColumnFormat()

            ' Reads the entity cell from the grid's active row, not from e.Cell.Row; the two are
            ' taken to be the same row.
            Case SU.Fields.EntityKey.ToString
                ' set reference box
                ReceivedFromReference(grdDetail.ValidationMessage(grdDetail.ActiveRow.Cells(SU.Fields.EntityKey.ToString)))

            ' A receipt number change affects only the receipt row and the batch total.
            Case SU.Fields.TransactionReferenceNumber.ToString
                ' For totals grid
                e.Cell.Row.Update()
                GridTotals(SU.Fields.TransactionReferenceNumber.ToString, e.Cell.Row.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text, "RowKey = 'TransactionReferenceNumber'")
                ' Non Filtered batch total
                GridTotals("", "", "RowKey = 'Total'")
                grdTotals.ColumnFormat()
        End Select


    End Sub

    ' Computes the totals of the fields in the grid specified by the drRow
    Private Sub BatchTotals(ByVal dr As DataRow)
        ' Falls back to whole-batch totals when no row is given.
        If dr Is Nothing Then
            BatchTotals()
            Exit Sub
        End If
        Try
            ' Each category row gets the saved total of the rows that share this row's key. Keys
            ' go through IntegerValue, and the fund is quoted as a string.
            GridTotals(SU.Fields.ChartOfAccountKey.ToString & " = " & IntegerValue(dr(SU.Fields.ChartOfAccountKey.ToString)).ToString, "RowKey='ChartOfAccountNumber'", 0)
            GridTotals(SU.Fields.CashAccountKey.ToString & " = " & IntegerValue(dr(SU.Fields.CashAccountKey.ToString)).ToString, "RowKey='CashAccountNumber'", 0)
            GridTotals(SU.Fields.FundNumber.ToString & " = '" & dr(SU.Fields.FundNumber.ToString).ToString & "'", "RowKey='FundNumber'", 0)
            GridTotals(SU.Fields.TransactionReferenceNumber.ToString & " = " & SQLExpression(dr(SU.Fields.TransactionReferenceNumber.ToString), "Text"), "RowKey='TransactionReferenceNumber'", 0)
            GridTotals("", "RowKey='Total'", 0)
            ' Format grid for row merge
            grdTotals.ColumnFormat()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ' Computes the batch totals
    Private Sub BatchTotals()

        ' Builds the totals table on first use, then shows only the batch total, with the category
        ' rows set to 0.
        Try
            ' Set the data view if grid has no dataview. This is to set the names on the rows in the grid.

            If grdTotals.DataView Is Nothing Then
                ' The RowKey literals used in the Select filters elsewhere (e.g.
                ' 'CashAccountNumber') must equal these SU.Fields names, and "Total" must match
                ' exactly; otherwise the rows are never found and their updates are silently
                ' skipped.
                Dim dsTotals As dsGridTotals = New dsGridTotals
                dsTotals.TransactionTotalsAddRow(dsTotals, SU.Fields.ChartOfAccountNumber.ToString, "Chart of Account", 0, 0)
                dsTotals.TransactionTotalsAddRow(dsTotals, SU.Fields.TransactionReferenceNumber.ToString, "Receipt Number", 0, 0)
                dsTotals.TransactionTotalsAddRow(dsTotals, SU.Fields.CashAccountNumber.ToString, "Cash Account", 0, 0)
                dsTotals.TransactionTotalsAddRow(dsTotals, SU.Fields.FundNumber.ToString, "Fund", 0, 0)
                dsTotals.TransactionTotalsAddRow(dsTotals, "Total", "Batch Total", 0, 0)
                ' populate grid totals
                Dim dv As New DataView
                dv.Table = dsTotals.TransactionTotals
                grdTotals.DataView = dv
                ' Hides the RowName column and labels the Credits column "Receipts".
                grdTotals.ColumnHide(dsGridTotals.Fields.RowName.ToString, True)
                grdTotals.ColumnHeader(dsGridTotals.Fields.Credits.ToString, "Receipts")
            End If
            ' Set totals
            GridTotals("RowKey = 'CashAccountNumber'", 0)
            GridTotals("RowKey = 'ChartOfAccountNumber'", 0)
            GridTotals("RowKey = 'FundNumber'", 0)
            GridTotals("RowKey = 'TransactionReferenceNumber'", 0)
            GridTotals("", "RowKey = 'Total'", 0)
            grdTotals.ColumnFormat()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Computes live totals while a panel entry is typed. Each total is the saved sum plus the
    ''' unsaved net amount, and which rows change depends on the control named in SenderName.
    ''' </summary>
    Private Sub GridTotals(ByVal SenderName As String)

        Try
            Dim decNet As Decimal
            Dim intTransactionKey As Integer
            Dim strFundNumber As String = ""
            ' set  data for totals update
            If txtChartOfAccountKey.TextBoxText.Length >= SystemSettings.FundLength Then
                strFundNumber = txtChartOfAccountKey.TextBoxText.Substring(0, SystemSettings.FundLength)
            Else
                ' if chart of account is less than the length of the fund there aren't any batch entries
                BatchTotals()
                Exit Sub
            End If
            decNet = txtNetEntry.TextBoxValue
            intTransactionKey = 0
            ' set the transaction key to edit row if not new and not zero
            If dcMainDataControl.EditDataRow IsNot Nothing Then intTransactionKey = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.TransactionKey.ToString)
            ' A new entry is not yet in the table, so its amount is added to every matching saved
            ' row. An existing entry is excluded by TransactionKey so it is not counted twice.
            ' Example: cash account rows of 100 (this entry) and 250, edited to 120, give 250 +
            ' 120 = 370.
            If dcMainDataControl.DataIsNew Or intTransactionKey = 0 Then
                ' setting total for a new entry
                If SenderName = txtReceiptNumber.Name Or SenderName = txtNetEntry.Name Then
                    GridTotals(SU.Fields.TransactionReferenceNumber.ToString & " = " & SQLExpression(txtReceiptNumber.TextBoxText, "Text"), "RowKey='TransactionReferenceNumber'", decNet)
                End If
                If SenderName <> txtReceiptNumber.Name Then
                    GridTotals("CashAccountKey = " & IntegerValue(txtCashAccountKey.PrimaryKeyValue.ToString), "RowKey='CashAccountNumber'", decNet)
                    GridTotals("ChartOfAccountKey = " & IntegerValue(txtChartOfAccountKey.PrimaryKeyValue.ToString), "RowKey='ChartOfAccountNumber'", decNet)
                    GridTotals(SU.Fields.FundNumber.ToString & " = '" & strFundNumber & "'", "RowKey='FundNumber'", decNet)
                End If
                ' Filtered Total
                If SenderName = txtNetEntry.Name Then
                    GridTotals("", "RowKey='Total'", decNet)
                End If
            Else
                ' Setting totals for an existing entry
                ' Filtered total for transaction reference number
                If SenderName = txtReceiptNumber.Name Or SenderName = txtNetEntry.Name Then
                    ' Reads the key from the edit row directly; on this path it equals
                    ' intTransactionKey.
                    GridTotals(SU.Fields.TransactionReferenceNumber.ToString & " = " & SQLExpression(txtReceiptNumber.TextBoxText, "Text") & " And TransactionKey <> " & dcMainDataControl.EditDataRow("TransactionKey").ToString, "RowKey='TransactionReferenceNumber'", decNet)
                End If
                If SenderName <> txtReceiptNumber.Name Then
                    ' Filtered total for cash account
                    GridTotals("CashAccountKey = " & IntegerValue(txtCashAccountKey.PrimaryKeyValue.ToString) & " And TransactionKey <> " & intTransactionKey.ToString, "RowKey='CashAccountNumber'", decNet)
                    ' filtered total for chart of account
                    GridTotals("ChartOfAccountKey = " & IntegerValue(txtChartOfAccountKey.PrimaryKeyValue.ToString) & " And TransactionKey <> " & intTransactionKey.ToString, "RowKey='ChartOfAccountNumber'", decNet)
                    ' Filtered total for fund
                    GridTotals(SU.Fields.FundNumber.ToString & " = '" & strFundNumber & "' And TransactionKey <> " & intTransactionKey.ToString, "RowKey='FundNumber'", decNet)
                End If
                ' Filtered total
                If SenderName = txtNetEntry.Name Then
                    GridTotals("TransactionKey <> " & intTransactionKey.ToString, "RowKey='Total'", decNet)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' RowKey is the key that identifies the column which is being totaled
    Private Sub GridTotals(ByVal Filter As String, ByVal RowKey As String, ByVal Credit As Decimal)

        If grdDetail.DataView Is Nothing Then Exit Sub
        Try
            Dim dt As DataTable
            dt = grdDetail.DataView.Table
            ' Every filter gets a not-null NetEntry condition, so rows without an amount are never
            ' summed.
            If Filter = "" Then
                Filter = "Not " & SU.Fields.NetEntry.ToString & " Is Null"
            ElseIf Filter = "TransactionReferenceNumber = ''" Then
                Filter = "(" & Filter & " or TransactionReferenceNumber is Null) And Not " & SU.Fields.NetEntry.ToString & " Is Null"
            Else
                Filter = Filter & " And Not " & SU.Fields.NetEntry.ToString & " Is Null"
            End If
            ' Sum the column supplied with the filter applied
            Credit += DecimalValue(dt.Compute("Sum(" & SU.Fields.NetEntry.ToString & ")", Filter))
            GridTotals(RowKey, Credit)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ' RowKey is the key that identifies the column which is being totaled
    ' SearchColumnKey is the key in the detail grid dataview to search for the value to check.
    Private Sub GridTotals(ByVal SearchColumnKey As String, ByVal SearchValue As String, ByVal RowKey As String)

        Try
            ' A missing column key or value gives that totals row the whole-batch sum.
            If SearchColumnKey = "" Or SearchValue = "" Then
                GridTotals("", RowKey, 0)
                Exit Sub
            End If
            GridTotals(SearchColumnKey & "=" & EVDERELStrings.SelectString(SearchValue), RowKey, 0)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' RowKey is a complete Select expression such as "RowKey = 'FundNumber'". Only the first
    ''' matching row is updated, and no match leaves the grid unchanged. A missing totals view
    ''' raises an error that is caught and logged.
    ''' </summary>
    Private Sub GridTotals(ByVal RowKey As String, ByVal Credits As Decimal)

        Try
            Dim dt As DataTable
            Dim drs() As DataRow

            dt = grdTotals.DataView.Table
            drs = dt.Select(RowKey)
            If drs.Length = 0 Then Exit Sub

            Dim drTotals As dsGridTotals.TransactionTotalsRow
            drTotals = CType(drs(0), dsGridTotals.TransactionTotalsRow)
            drTotals.BeginEdit()
            drTotals.Credits = Credits
            drTotals.EndEdit()
            drTotals = Nothing

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Fills the budget and year-to-date panels for a chart of account key, then always shows the
    ''' description, even when the figures are zeroed.
    ''' </summary>
    Private Sub SetFyTotals(ByVal CoaKey As Object, ByVal CoaName As String)

        Try

            Dim intChartOfAccountKey As Integer

            intChartOfAccountKey = IntegerValue(CoaKey)
            ' A key of 0 or less, or a processing month still at the default Date value, zeroes
            ' the panels.
            If intChartOfAccountKey <= 0 Or mdatProcessingMonth = Nothing Then
                ZeroFyTotals()
            ElseIf IntegerValue(sbFyTotals.Tag) <> intChartOfAccountKey Then

                ' Get GL Totals data row
                Dim drTotals As DataRow
                drTotals = mBusLayer.GetDataRow(SU.Procedures.Select.GetGlTotals.ToString, New SqlParameter() {New SqlParameter("@ChartOfAccountKey", intChartOfAccountKey), New SqlParameter("@ProcessingMonth", mdatProcessingMonth)})

                ' "N2" formats with two decimals and group separators, so 12345.6 shows as
                ' "12,345.60" under en-US settings.
                sbFyTotals.Panels(FyPanels.Budget).Text = "Budget: " & DecimalValue(drTotals, SU.Fields.AnnualTotal.ToString).ToString("N2")
                sbFyTotals.Panels(FyPanels.YearToDate).Text = "Year to Date: " & DecimalValue(drTotals, SU.Fields.MonthTotal.ToString).ToString("N2")
            End If

            ChartOfAccountDescription(CoaName)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub ChartOfAccountDescription(ByVal CoaName As String)

        sbRefs.Panels(RefPanels.Ref1).Text = "Chart of Account Description: " & CoaName

    End Sub

    ' Sets the Fy total boxes to zero
    Private Sub ZeroFyTotals()

        ' Resetting the Tag to 0 makes the next SetFyTotals call with a positive key run the query
        ' again.
        sbFyTotals.Panels(FyPanels.Budget).Text = "Budget: 0.00"
        sbFyTotals.Panels(FyPanels.YearToDate).Text = "Year to Date: 0.00"
        sbFyTotals.Tag = 0

    End Sub

#Region "Server Control Events"

    'Computing Batch Totals
    Private Sub TextBoxValidated_Totals(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtNetEntry.TextBoxValidated, txtReceiptNumber.TextBoxValidated

        Try
            ' Increment codes skip the recalculation; every other validation passes the sender's
            ' name, which tells GridTotals which rows to update.
            Select Case e.ValidateCode
                Case ValidationCodes.IncrementChar, ValidationCodes.Increments
                    ' do nothing
                Case Else
                    GridTotals(CType(sender, SUEntry).Name)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txtChartOfAccountKey_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtChartOfAccountKey.TextBoxValidated

        Try
            ' After a chart of account change, the cash account filter is narrowed first, then the
            ' live totals and FY figures are refreshed.
            Select Case e.ValidateCode
                Case ValidationCodes.IncrementChar, ValidationCodes.Increments
                    ' do nothing
                Case Else

                    ' set the cash account filter
                    CashAccountFilter()

                    ' Set the totals by transaction reference number
                    GridTotals(txtChartOfAccountKey.Name)

                    ' Set fy totals
                    SetFyTotals(txtChartOfAccountKey.PrimaryKeyValue, txtChartOfAccountKey.ValidationMessageReference)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Narrows the cash account lookup to the fund given by the chart of account prefix. Text
    ''' shorter than FundLength leaves the current filter unchanged.
    ''' </summary>
    Private Sub CashAccountFilter()

        Try
            Dim strFund As String
            If txtChartOfAccountKey.TextBoxText.Length >= SystemSettings.FundLength Then
                strFund = txtChartOfAccountKey.TextBoxText.Substring(0, SystemSettings.FundLength)
                ' Filter the cash account number column
                If txtCashAccountKey.SearchDataView Is Nothing OrElse txtCashAccountKey.SearchDataView.Table.TableName.EndsWith("ComboSearch") Then
                    txtCashAccountKey.ColumnFilterAdd(SU.Fields.ChartOfAccountNumber.ToString, FilterComparisionOperator.StartsWith, strFund, True)
                Else
                    txtCashAccountKey.ColumnFilterAdd(SU.Fields.FundNumber.ToString, FilterComparisionOperator.Equals, strFund, True)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub txtEntityKey_TextBoxValidated(ByVal sender As Object, ByVal e As EventArgs) Handles txtEntityKey.TextBoxValidated

        Try
            ' Updates the received-from panel with the entity's validation reference text.
            ReceivedFromReference(txtEntityKey.ValidationMessageReference)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub ReceivedFromReference(ByVal ReceivedFromName As String)
        sbRefs.Panels(RefPanels.Ref2).Text = "Received From Name: " & ReceivedFromName
    End Sub

#End Region

#Region "Search"

    ''' <summary>
    ''' After a panel lookup search returns, the grid drop-down for the same column is refreshed
    ''' with that lookup's search view, keeping panel and grid lists in step.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal SelectedDataRow As System.Data.DataRow)

        Try
            MyBase.SearchDataRowReturned(suEntry1, SelectedDataRow)
            ' For an entity, the chosen entity number is first written back into the box and
            ' validated again, because the search may have changed it.
            If suEntry1 Is txtEntityKey Then
                ' Update entity name
                If SelectedDataRow IsNot Nothing Then
                    ' Update the text box in case is was changed in the search.
                    suEntry1.ChangeData(SelectedDataRow(SU.Fields.EntityNumber.ToString), ValidationCodes.ListValid)
                    suEntry1.ValidateControl()
                End If
                grdDetail.DropDownDataViewRefresh(SU.Fields.EntityKey.ToString, 0, txtEntityKey.SearchDataView)
            ElseIf suEntry1 Is txtChartOfAccountKey Then
                grdDetail.DropDownDataViewRefresh(SU.Fields.ChartOfAccountKey.ToString, 0, txtChartOfAccountKey.SearchDataView)
            ElseIf suEntry1 Is txtCashAccountKey Then
                grdDetail.DropDownDataViewRefresh(SU.Fields.CashAccountKey.ToString, 0, txtCashAccountKey.SearchDataView)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Works the other way round: a grid search copies the column's view into the matching panel
    ''' lookup.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suGrid1 As JalnoRen.SasControls.SuGrid, ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef dr As System.Data.DataRow)

        MyBase.SearchDataRowReturned(suGrid1, cell, dr)
        Select Case cell.Column.Key
            Case SU.Fields.ChartOfAccountKey.ToString
                txtChartOfAccountKey.SetSearchDataView(suGrid1.ColumnDataViewGet(cell.Column.Key), False, False)
            Case SU.Fields.CashAccountKey.ToString
                txtCashAccountKey.SetSearchDataView(suGrid1.ColumnDataViewGet(cell.Column.Key), False, False)
            Case SU.Fields.EntityKey.ToString
                txtEntityKey.SetSearchDataView(suGrid1.ColumnDataViewGet(cell.Column.Key), False, False)
        End Select

    End Sub


#End Region

    ''' <summary>
    ''' Offers to save first and stops if the user cancels. In panel mode a blank record is started
    ''' before the tool runs; only the screen preferences tool is handled here.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
        If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
            dcMainDataControl.DataNew()
        End If

        Select Case e.Tool.Key
            Case Tools.SetScreenPreferences.ToString
                ScreenPreferencesSet(Me.panMainEntry, Me.mBusLayer, e.Tool.CaptionResolved, grdDetail, True, 0, 0, False)
        End Select

    End Sub

    Protected Overrides Sub ScreenSetupComplete(ByVal dv As DataView, ByVal MaxHeight As Integer, ByVal MaxWidth As Integer)

        ' Sizes both splitters to the largest control extent plus a 15-pixel margin.
        splCashReceipts.SetSplitterDistance(MaxHeight + 15)
        splTop.SetSplitterDistance(MaxWidth + 15)

    End Sub

#Region "    Web form Tabs"

    ''' <summary>
    ''' Switches the form between panel mode and grid mode, setting the data group, the grid's
    ''' editability and the toolbar visibility.
    ''' </summary>
    Private Sub SetTabProperties(ByVal DataGroup As DataGroups, ByVal DataNew As Boolean)

        Try
            ' Set the topcontrol to be the first tab control.
            dcMainDataControl.DataGroup = DataGroup.ToString
            Select Case DataGroup
                Case DataGroups.MainEntry       ' Used only for the new button
                    ' show the tab control
                    splTop.Panel1Collapsed = False
                    dcMainDataControl.SearchDataViewRefresh()
                    With grdDetail
                        .Editable = GridEditOptions.ReadOnly
                        .AddBlankLine = False
                        .DeleteButton = False
                        .DisplayLayout.Override.AllowAddNew = AllowAddNew.No
                        .ColumnHide(SuGrid.SpecialColumnKeys.SuControl.ToString, True)
                        .ColumnSort(3)
                        ' The grid's group stays empty here, so "data group = grid group" checks
                        ' fail in panel mode; this keeps the grid handlers from touching totals
                        ' and lets MainDataViewRefresh rebind the grid.
                        .DataGroup = ""
                        ' Setting the activation of the columns for a drop down need to be done once per screen activation
                        .DropDownListActivation(0, Activation.NoEdit)
                        .ColumnStyle(SU.Fields.EntryDate.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.DateWithoutDropDown)
                        .GridStyle = SuGrid.GridStyles.ModifiedExcel
                        splCashReceipts.SetHeightToControls(panMainEntry)       ' Adjust splitter on right side
                        splTop.SetWidthToControls(panMainEntry)                 ' Adjust splitter on left side
                    End With

                    If DataNew Then
                        dcMainDataControl.DataNew()
                    Else
                        TopControl.ControlFocus()               ' Set to first control
                    End If

                    barMenu.Tools(Tools.New.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = True
                    ' Save-and-clear and Delete are hidden from users with read-only rights.
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = Not ReadOnlyRights
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = Not ReadOnlyRights

                Case DataGroups.GridEntry  ' Used for the entry of the data in the grid
                    splTop.Panel1Collapsed = True
                    ' Clears the reselect key so a refresh in grid mode does not jump to a stale
                    ' row.
                    mintLastSavedEntry = 0
                    dcMainDataControl.SearchDataViewRefresh()
                    With grdDetail
                        ' Matching the data control's group turns the grid event handlers on.
                        .DataGroup = DataGroup.ToString
                        .Editable = GridEditOptions.ReadWrite
                        .AddBlankLine = True
                        .DeleteButton = True
                        .DisplayLayout.Override.AllowAddNew = AllowAddNew.FixedAddRowOnTop
                        .NewButtonColumn(SuGrid.SpecialColumnKeys.SuControl.ToString, "", .ImageDeleteIndex)
                        .ColumnSort(3)
                        .DropDownListActivation(0, Activation.AllowEdit)
                        .ColumnStyle(SU.Fields.EntryDate.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.Date)
                        If grdTotals.DataView.Count > 0 Then
                            ' The splitter is sized to the totals rows plus three spare row
                            ' heights; 5 rows of height 20 give 160.
                            splCashReceipts.SetSplitterDistance((grdTotals.DataView.Count + 3) * grdTotals.Rows(0).Height)
                        End If
                    End With
                    grdDetail.Focus()
                    ' All four record tools are hidden because edits in grid mode are made in the
                    ' grid.
                    barMenu.Tools(Tools.New.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Find.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.Delete.ToString).SharedProps.Visible = False

                    ' Set the totals row for the selected grid row
                    GridRowActivated()
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub tscCashReceipts_SelectedTabChanged(ByVal sender As Object, ByVal e As SelectedTabChangedEventArgs) Handles tscCashReceipts.SelectedTabChanged
        ' The tab key is parsed as a DataGroups name. True starts a blank record when the user
        ' moves to the panel tab.
        SetTabProperties(CType(System.Enum.Parse(GetType(DataGroups), e.Tab.Key), DataGroups), True)
    End Sub

    ' Check if there is anything to be saved before moving on to another tab
    Private Sub tscCashReceipts_SelectedTabChanging(ByVal sender As Object, ByVal e As SelectedTabChangingEventArgs) Handles tscCashReceipts.SelectedTabChanging
        ' Skips the save prompt in the designer, for hidden tabs and before the form has finished
        ' loading.
        If Me.DesignMode Then Exit Sub
        If Not e.Tab.Visible Then Exit Sub
        If Not Loaded Then Exit Sub
        Try
            ToolClickValidation()
            Dim intTab As Integer
            ' in debug mode or when setting properties tscBatches.Tabs(0).Visible is set to false
            ' This test keeps the program from blowing up because of this.
            intTab = e.Tab.Index
            ' The prompt appears only when the tab actually changes. Cancel keeps the current tab,
            ' and any other answer records the new index.
            If intTab <> intPrevTab Then
                StatusMessage("")
                Select Case MaintSave(True, False, False)
                    Case DialogResult.Yes
                        intPrevTab = intTab
                    Case DialogResult.Cancel
                        e.Cancel = True
                    Case Else
                        intPrevTab = intTab
                End Select
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Passes the current receipt number as the report's single-select parameter, taking it from
    ''' the panel in panel mode and from the active grid row otherwise.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)

        Dim strValue As String

        MyBase.ReportParametersSet(ReportDefaults)

        ' Receipt Number is Parameter 1
        strValue = ""
        If dcMainDataControl.DataGroup = DataGroups.MainEntry.ToString Then
            strValue = txtReceiptNumber.TextBoxText
        End If
        ' Also grabbing this information from the grid if active row
        If strValue = "" Then
            If grdDetail.ActiveRow IsNot Nothing Then
                ' Grabbing the value from the grid
                strValue = grdDetail.ActiveRow.Cells(SU.Fields.TransactionReferenceNumber.ToString).Text
            End If
        End If
        ' With Option Compare Text, "> ''" holds for any non-empty string, so an empty receipt
        ' number sets no parameter.
        If strValue > "" Then ReportDefaults.SetValues(SU.RwParameterTypes.SingleSelectString, strValue)

    End Sub

End Class
