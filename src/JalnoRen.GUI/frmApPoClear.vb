' Lists outstanding purchase orders in a grid so the user can tick the ones to cancel, then hands
' the ticked rows to the accounts-payable business layer. On load the form runs the query and
' closes at once if nothing is outstanding. Ticks can be set row by row or for a whole group-by
' row through a checkbox drawn on the group rows. The two date boxes narrow the grid by invoice
' date. Because of Option Compare Text, string comparisons in this form ignore case.
Option Compare Text

Imports NortaNix
Imports JalnoRen.SasControls

Partial Public Class frmApPoClear
    Inherits JalnoRen.GUI.frmApMaint
    
#Region " Windows Form Designer generated code "
    
    ''' <summary>
    ''' Drawn on group-by rows as the grid's CreationFilter; clicking it raises
    ''' GroupByCheckBoxClicked, handled below.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New suGridCheckBoxOnGroupBy(SU.Fields.ITEM_OUT_RETURN_SELECTED.ToString)
    
    Private Sub frmApPoClear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both date entries get the same dictionary keyed by data field, so validating either one
        ' can see the other bound.
        Dim objHash As New Generic.Dictionary(Of SU.Fields, SuDateEntry)
        objHash.Add(Me.txtToDate.DataFieldName, Me.txtToDate)
        objHash.Add(Me.txtFromDate.DataFieldName, Me.txtFromDate)
        Me.txtFromDate.ValidationInformation = objHash
        Me.txtToDate.ValidationInformation = objHash
        SetBusinessLayer(Me.panInner)
        Me.grdOutstanding.CreationFilter = Me.chkSelectedGroupBy
    End Sub
#End Region

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' A band with no summaries means group-by has not been set up yet, so this setup runs
            ' only on the first load.
            If Me.grdOutstanding.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                Me.grdOutstanding.GroupByInitialize("[caption] : [value]", False, False)
                Me.grdOutstanding.GroupBySummariesInitialize()
            End If
            dcMainDataControl.DataFind()
            If Me.grdOutstanding.Rows.Count = 0 Then
                MessageBox.Show("There are no outstanding Purchase Orders.", SystemSettings.ApplicationTitle, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' An empty result closes the form straight away.
                FormClose(False)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' The Finally block runs even when DataFind throws, so the loaded flag and busy state
            ' are always reset.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False)
        End Try
    End Sub
    
    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function
    
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ' A hidden grid is the signal Execute checks to report that nothing is outstanding.
        Me.grdOutstanding.Visible = False
    End Sub
    
    Protected Overrides Sub Execute()
        If Not Me.grdOutstanding.Visible Then
            StatusMessage("There are no outstanding Purchase Orders.", True)
        ElseIf MessageBox.Show("Do you want to cancel the selected Purchase Orders?", SystemSettings.ApplicationTitle, _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' A separate view over the same table lets the row filter pick rows without changing
            ' what the grid shows.
            Dim dataView As DataView = New DataView(Me.grdOutstanding.DataView.Table)
            Try
                ' If three rows hold 1 in the selected column, Count is 3 and exactly those three
                ' rows are passed on.
                dataView.RowFilter = SU.Fields.ITEM_OUT_RETURN_SELECTED.ToString & "=1"
                If dataView.Count = 0 Then
                    StatusMessage("There are no rows selected.", True)
                Else
                    Dim updResults As UpdateResults = CType(Me.BusLayer, Business.AccountsPayable).ClearOutstandingPurchaseOrders(dataView)
                    ' The query is re-run before SaveDone so that cleared orders drop out of the
                    ' grid.
                    dcMainDataControl.DataFind()
                    SaveDone(updResults)
                End If
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Finally
                dataView.Dispose()
            End Try
        End If
    End Sub
    
    Private Sub grdOutstanding_CellChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdOutstanding.CellChange
        If e.Cell.Column.Key = SU.Fields.ITEM_OUT_RETURN_SELECTED.ToString Then
            CellChangeSelected(e.Cell)
        End If
    End Sub

    Private Sub grdOutstanding_InitializeGroupByRow(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles grdOutstanding.InitializeGroupByRow
        ' Only top-level group rows trigger recolouring, so nested group rows add no extra calls.
        If Not e.Row.HasParent Then
            Me.grdOutstanding.GroupByColors()
        End If
    End Sub

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As SasControls.GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        ' The group's new checked state is applied to every row under that group.
        GridSelectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub

    Private Sub DateTextBoxTextValidated(ByVal Sender As Object, ByVal e As EventArgs) Handles txtToDate.TextBoxValidated, txtFromDate.TextBoxValidated
        ' The invoice-date filter on band 0 is rebuilt on each validation: the from bound first
        ' (cleared when empty), then the to bound is added when present.
        If Me.txtFromDate.TextBoxText = "" Then
            Me.grdOutstanding.ColumnFilterClear(SU.Fields.INVOICE_DETAIL_INVOICE_DATE.ToString, 0)
        Else
            Me.grdOutstanding.ColumnFilterAdd(SU.Fields.INVOICE_DETAIL_INVOICE_DATE.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, Me.txtFromDate.DateValue, True)
        End If
        If Not Me.txtToDate.TextBoxText = "" Then
            Me.grdOutstanding.ColumnFilterAdd(SU.Fields.INVOICE_DETAIL_INVOICE_DATE.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThanOrEqualTo, Me.txtToDate.DateValue, False)
        End If
    End Sub
End Class
