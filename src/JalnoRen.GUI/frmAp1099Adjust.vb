' Shows vendor 1099 records grouped by value beside a grid of adjustments, and keeps a per-year
' totals grid in step with both. Loading binds the two containers to the business layer and sets
' up grouping. Editing, or validating any cell in either grid, reruns AnnualTotals, which rebuilds
' the totals from scratch each time. Printing outputs both data grids.
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports NortaNix

Public Class frmAp1099Adjust
    Inherits JalnoRen.GUI.frmApMaint

    Private Sub frmAp1099Adjust_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetBusinessLayer(Me.panInner)
        SetBusinessLayer(Me.splAdjust)
        Me.grd1099.GroupByInitialize("[value]", True, False)
        Me.grd1099.GroupBySummariesInitialize()
        ' Group-by header rows cannot be selected; only data rows can.
        Me.grd1099.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Totals are rebuilt before the base edit handling runs.
        AnnualTotals()
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub PrintGrid()
        Me.PrintGrid(grd1099, grdAdjustments)
    End Sub

    Private Sub grdAdjustments_CellValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAdjustments.CellValidated
        ' Committing the active row first lets AnnualTotals read the value just entered.
        If Not Me.grdAdjustments.ActiveRow Is Nothing Then Me.grdAdjustments.ActiveRow.Update()
        AnnualTotals()
    End Sub

    Private Sub grd1099_CellValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd1099.CellValidated
        If Not Me.grd1099.ActiveRow Is Nothing Then Me.grd1099.ActiveRow.Update()
        AnnualTotals()
    End Sub

    Private Sub AnnualTotals()
        ' With no bound data the totals grid is left as it was.
        If Me.grd1099.DataView Is Nothing Then Return
        Try
            ' A fresh dataset on every call means totals never carry over between recalculations.
            Dim ds As New dsGridTotals
            Dim tsr As dsGridTotals.TransactionTotalsRow = Nothing

            ' A separate view over the same table lets sorting happen without changing the grid's
            ' own row order.
            Dim view As New DataView(Me.grd1099.DataView.Table)
            Dim yr As Integer = 0
            view.Sort = SU.Fields.Vendor1099Year.ToString
            For Each drv As DataRowView In view
                ' Rows arrive sorted by 1099 year, so each distinct year opens exactly one totals
                ' row. The tsr check forces a row for the first record even when its value equals
                ' the starting 0.
                If yr <> EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.Vendor1099Year.ToString) Or tsr Is Nothing Then
                    yr = EVDEREL.EVDERELNumbers.IntegerValue(drv.Row, SU.Fields.Vendor1099Year.ToString)
                    tsr = ds.TransactionTotalsAddRow(ds, yr.ToString, yr.ToString, 0, 0)
                End If
                ' TrxAmt sums into Debits (shown as Invoice Detail Amount) and AdjAmt into Credits
                ' (shown as Vendor 1099 Amount).
                tsr.Debits += EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.TrxAmt.ToString)
                tsr.Credits += EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.AdjAmt.ToString)
            Next

            view = New DataView(Me.grdAdjustments.DataView.Table)
            view.Sort = SU.Fields.Date2.ToString
            ' Adjustments missing either a date or an amount are skipped.
            view.RowFilter = SU.Fields.Date2.ToString & " is not null And " & SU.Fields.Adjustment.ToString & " Is not null"
            For Each drv As DataRowView In view
                ' The year comes from Date2, so a 50 adjustment dated in 2019 adds 50 to the 2019
                ' credits. If no 1099 row had that year, a new year row starts with zero debits.
                yr = EVDEREL.EVDERELDates.DateValue(drv.Row, SU.Fields.Date2.ToString, True, False).Year
                tsr = ds.TransactionTotalsFindRow(yr.ToString)
                If tsr Is Nothing Then
                    tsr = ds.TransactionTotalsAddRow(ds, yr.ToString, yr.ToString, 0, 0)
                End If
                tsr.Credits += EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.Adjustment.ToString)
            Next

            Me.grdTotals.DataView = New DataView(ds.TransactionTotals)
            Me.grdTotals.ColumnHeader(dsGridTotals.Fields.TotalName.ToString, "Year")
            Me.grdTotals.ColumnHeader(dsGridTotals.Fields.DebitTotal.ToString, "Invoice Detail Amount")
            Me.grdTotals.ColumnHeader(dsGridTotals.Fields.CreditTotal.ToString, "Vendor 1099 Amount")
            Me.grdTotals.SortedColumnsAdd(dsGridTotals.Fields.TotalName.ToString, 0, True, False)
        Catch ex As Exception
            ' On any error the failure is logged and the totals grid keeps its previous contents.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
