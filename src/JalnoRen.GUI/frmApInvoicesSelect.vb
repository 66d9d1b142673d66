' Lets the user pick which invoices to pay within one payment batch. On load the batch row is read
' by key, and its date range and key become the select parameters for the data control's find. The
' grid then gets a default grouping and sort, plus two filters on the payment batch column.
' Ticking the pay column, in a cell or on a group-by row's checkbox, goes to the inherited
' selection helpers. Before a save the grid's filters and sort columns are captured into fields,
' and after an add or edit they are put back so the user's layout survives the reload.
Option Compare Text

Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmApInvoicesSelect
    Inherits GUI.frmApMaint

    ''' <summary>
    ''' Filters captured at save time. They stay Nothing until the first save, so EditAdditional
    ''' skips restoring filters before then.
    ''' </summary>
    Private mColumnFilters As ColumnFiltersCollection = Nothing
    ''' <summary>
    ''' Sort and group layout for SortedColumnsRestore to reapply. SortedColumnsDefault fills it
    ''' first, and SortedColumnsSave replaces it with the grid's live state on each save.
    ''' </summary>
    Private SortedColumnArray() As GridSorts
    ''' <summary>
    ''' Draws a checkbox on group-by rows for the pay column. It only takes effect once the load
    ''' handler assigns it as the grid's creation filter.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New SasControls.suGridCheckBoxOnGroupBy(SU.Fields.PayInvoice.ToString)

    Private Sub frmApInvoicesSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        grdSelect.CreationFilter = chkSelectedGroupBy
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        ' The batch is set up before the loaded flag is stored.
        BatchSet()
        Me.bolFormDataIsLoaded = FormDataIsLoaded

    End Sub

    Protected Overrides Sub BatchEdit()
        BatchEdit(New frmApInvoicesSelectBatch)
    End Sub

    Private Sub BatchSet()
        Try
            BatchDataRow = BusLayer.GetDataRow(SU.Procedures.Select.Batch.ToString, "@Key", BatchKey)
            Me.Text = "Select Invoices to Pay - " & BatchDataRow(SU.Fields.Description.ToString).ToString


            ' Both dates come from the batch row just read, so the invoice query is bounded by
            ' that batch's date range.
            SelectParameters = New SqlParameter() {New SqlParameter("@FromDate", BatchDataRow(SU.Fields.DateFrom.ToString)) _
                                                  , New SqlParameter("@ToDate", BatchDataRow(SU.Fields.DateTo.ToString)) _
                                                  , New SqlParameter("@BatchKey", BatchKey)}

            dcMainDataControl.BatchKey = BatchKey
            SetBusinessLayer(panInner)


            Me.Activate()
            ' Fills SortedColumnArray before the find, so a later restore has a layout to apply
            ' instead of failing on a Nothing array.
            SortedColumnsDefault()
            dcMainDataControl.DataFind()


            grdSelect.ColumnFilterAdd(SU.Fields.PaymentBatch.ToString, SU.DataTypes.Bit, FilterComparisionOperator.Equals, BatchDataRow(SU.Fields.Description.ToString), True)
            ' Joined with Or to the previous filter, so rows pass if the payment batch equals this
            ' batch's description or is null.
            grdSelect.ColumnFilterAdd(SU.Fields.PaymentBatch.ToString, SU.DataTypes.Bit, FilterComparisionOperator.Equals, DBNull.Value, FilterLogicalOperator.Or)
            grdSelect.Focus()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdOutstanding_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdSelect.CellChange
        If e.Cell.Column.Key = SU.Fields.PayInvoice.ToString Then
            CellChangeSelected(e.Cell)
        End If
    End Sub

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As SasControls.GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        GridSelectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub

    Private Sub grdOutstanding_InitializeGroupByRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles grdSelect.InitializeGroupByRow
        ' Only top-level group rows trigger recoloring.
        If Not e.Row.HasParent Then
            grdSelect.GroupByColors()
        End If
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        SortedColumnsRestore()
        ' Width scales with font size. For example, an 8.25-point font gives 13 × 8.25 = 107.25.
        grdSelect.ColumnWidth(SU.Fields.PayInvoice.ToString, 13 * grdSelect.Font.SizeInPoints, 0)
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        SortedColumnsRestore()

        ' Same width as in AddNewAdditional, but cast to Integer, so 107.25 becomes 107.
        grdSelect.ColumnWidth(SU.Fields.PayInvoice.ToString, CType(13 * grdSelect.Font.SizeInPoints, Integer), 0)
        If Not mColumnFilters Is Nothing Then
            grdSelect.DisplayLayout.Bands(0).ColumnFilters.CopyFrom(mColumnFilters)
        End If
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub ProcessCancel()
        Dim MsgAns As MsgBoxResult
        MsgAns = MessageBox.Show("Cancel this process?", _
                                   SystemSettings.ApplicationTitle, _
                                   MessageBoxButtons.YesNo, _
                                   MessageBoxIcon.Question)
        ' Any answer other than Yes leaves the process running.
        If MsgAns = DialogResult.Yes Then
            MyBase.ProcessCancel()
        End If
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        ' Captured before saving so EditAdditional can copy these filters back after the reload.
        mColumnFilters = grdSelect.DisplayLayout.Bands(0).ColumnFilters
        SortedColumnsSave()

    End Sub

    Protected Overrides Sub SaveDone(ByVal e As SasControls.UpdateEventArgs)
        MyBase.SaveDone(e)
        ' Shows a message only when the save returns detail text with ErrorNumber 0.
        If e.ErrorDetail > "" And e.ErrorNumber = 0 Then
            MessageBox.Show(e.ErrorDetail, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub SortedColumnsDefault()
        Try
            ' Grouping and summaries are set up only while the band has no summaries, so repeated
            ' BatchSet calls don't add them twice.
            If grdSelect.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                grdSelect.GroupByInitialize("[caption] : [value]", False, False)
                grdSelect.GroupBySummariesInitialize()

            End If

            ' Arguments are key, descending, group-by. The first four columns are grouped
            ' ascending, and the last two are sorted ascending without grouping.
            SortedColumnArray = {New GridSorts(SU.Fields.LastName.ToString, False, True) _
                                 , New GridSorts(SU.Fields.Vendor.ToString, False, True) _
                                 , New GridSorts(SU.Fields.InvoiceNum.ToString, False, True) _
                                 , New GridSorts(SU.Fields.InvoiceAmount.ToString, False, True) _
                                 , New GridSorts(SU.Fields.AmountPaid.ToString, False, False) _
                                 , New GridSorts(SU.Fields.TransactionDate.ToString, False, False)}
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub SortedColumnsSave()
        With grdSelect.DisplayLayout.Bands(0).SortedColumns
            ' With no sorted columns this makes an empty array. The restore loop then runs zero
            ' times and ColumnsMerge receives -1.
            ReDim SortedColumnArray(.Count - 1)
            For i As Integer = 0 To .Count - 1
                ' Only a Descending indicator sets SortDescending. Ascending and unsorted both
                ' store False.
                SortedColumnArray(i) = New GridSorts(.Item(i).Key, .Item(i).SortIndicator = SortIndicator.Descending, .Item(i).IsGroupByColumn)
            Next
        End With
    End Sub

    Private Sub SortedColumnsRestore()
        Try

            ' Cleared first so the reapplied sorts replace the current ones instead of adding to
            ' them.
            grdSelect.DisplayLayout.Bands(0).SortedColumns.Clear()
            For i As Integer = 0 To SortedColumnArray.GetUpperBound(0)
                grdSelect.SortedColumnsAdd(SortedColumnArray(i).ColumnKey, 0, SortedColumnArray(i).SortDescending, SortedColumnArray(i).IsGroupByColumn)
            Next
            ' Receives the last index, for example 5 for the six default entries.
            grdSelect.ColumnsMerge(SortedColumnArray.GetUpperBound(0))
            grdSelect.ActiveRowScrollRegion.Scroll(RowScrollAction.Top)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' The constructor takes SortDescending before IsGroupByColumn, which is the reverse of the
    ''' field order.
    ''' </summary>
    Private Structure GridSorts
        Public ColumnKey As String
        Public IsGroupByColumn As Boolean
        Public SortDescending As Boolean

        Public Sub New(ByVal ColumnKey As String, ByVal SortDescending As Boolean, ByVal IsGroupByColumn As Boolean)
            Me.ColumnKey = ColumnKey
            Me.IsGroupByColumn = IsGroupByColumn
            Me.SortDescending = SortDescending
        End Sub

    End Structure

End Class
