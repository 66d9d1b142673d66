' Lists the outstanding expense payables for one batch in a grouped grid and lets the user post
' that batch. On data load the batch row is read by BatchKey. Its date range and purchase-order
' flag become the grid's select parameters, and then the main data control fetches the rows.
' Ticking a group-by row's checkbox selects or clears the rows under it. Posting runs through a
' confirmation dialog and closes the form once the post succeeds.
Option Compare Text
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Public Class frmApExpenseOutstandingPayables
    Inherits frmApMaint

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Installed as the grid's creation filter on load, so group-by rows show a checkbox tied to
    ''' the Selected field; its click event drives GridSelectAll.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New JalnoRen.SasControls.suGridCheckBoxOnGroupBy(SU.Fields.Selected.ToString)

#End Region

    Private Sub frmApExpenseOutstandingPayables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
        grdOutstanding.CreationFilter = chkSelectedGroupBy
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            BatchSet()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            ' Set in Finally so the loaded flag and idle state are restored even when BatchSet
            ' throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub BatchEdit()

        BatchEdit(New frmApInvExpBatch)
    End Sub

    Private Sub BatchSet()

        ' Later steps read BatchDataRow, so this lookup must come first; the title and the select
        ' parameters below take their values from it.
        BatchDataRow = BusLayer.GetDataRow(SU.Procedures.[Select].usp_SelectBatch.ToString, "@Key", BatchKey)
        Me.Text = String.Format("Expense Outstanding Payables - {0}", BatchDataRow(SU.Fields.Batch.ToString).ToString)
        SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FromDate", BatchDataRow(SU.Fields.FromDate.ToString)), _
            New SqlClient.SqlParameter("@ToDate", BatchDataRow(SU.Fields.ToDate.ToString)), _
            New SqlClient.SqlParameter("@IncludePurchaseOrders", BatchDataRow(SU.Fields.IncludePurchaseOrders.ToString)), _
            New SqlClient.SqlParameter("@AccrualSchool", SystemSettings.Accrual), _
            New SqlClient.SqlParameter("@BatchKey", BatchKey)}
        dcMainDataControl.BatchKey = BatchKey
        Me.Activate()
        ' Band 0 has summaries after the first initialization, so this guard stops a reload from
        ' setting up the group-by layout and summaries twice.
        If grdOutstanding.DisplayLayout.Bands(0).Summaries.Count = 0 Then
            grdOutstanding.GroupByInitialize("[caption] : [value]", True, False)
            grdOutstanding.GroupBySummariesInitialize()
        End If
        ' Runs only after SelectParameters and the data control's BatchKey are set, so the fetch
        ' uses this batch's values.
        dcMainDataControl.DataFind()
        grdOutstanding.Focus()
    End Sub

    Private Sub grdOutstanding_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdOutstanding.CellChange
        If e.Cell.Column.Key = SU.Fields.Selected.ToString Then
            CellChangeSelected(e.Cell)
        End If
    End Sub
    Private Sub grdOutstanding_InitializeGroupByRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles grdOutstanding.InitializeGroupByRow
        ' Only top-level group rows trigger a recolor; nested group rows are skipped.
        If Not e.Row.HasParent Then
            grdOutstanding.GroupByColors()
        End If
    End Sub

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        GridSelectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub

    Protected Overrides Sub PostEntries()

        Try
            Dim frm As New frmApBatchPost
            frm.SearchDataRow = BatchDataRow
            frm.BatchType = BatchType
            SubFormPermission(frm)
            frm.ShowDialog(Me)
            ' A cancelled dialog skips posting, so the form stays open and the batch is not
            ' posted.
            If frm.CancelPost = False Then
                FormBusy(True, "Posting batch...")
                Dim res As NortaNix.UpdateResults = mBusLayer.BatchPost(BatchKey, BatchType, False, frm.NewProcessingMonth)
                FormBusy(False)
                ' A nonzero ErrorNumber keeps the form open and reports ResultMessage; zero shows
                ' the completion message and closes the form.
                If res.ErrorNumber <> 0 Then
                    StatusMessage("Error posting batch.", True, res.ResultMessage)
                Else
                    StatusMessage("Posting is complete.")
                    MessageBox.Show("Posting is complete.", SystemSettings.ApplicationTitle)
                    FormIsClosing = True
                    Me.Close()
                End If
            End If
            frm.Dispose()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod().Name, "")
        Finally
            ' Clears the busy state set before posting, whether the post succeeded, failed or
            ' threw.
            FormBusy(False)
        End Try
    End Sub

End Class
