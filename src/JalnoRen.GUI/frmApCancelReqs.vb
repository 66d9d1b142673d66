' Lists outstanding requisitions in a grid, lets the user tick rows one at a time or all rows
' under a group-by heading, and narrows the list by a purchase-date range. Execute passes the
' ticked rows and a comment to the AccountsPayable business layer's ClearOutstandingRequisition,
' then refetches. Load wires both date boxes to one shared dictionary and installs the group-by
' checkbox filter. FormLoadedDataView sets up grouping once, fetches data, and closes the form
' when nothing is outstanding. Grid visibility acts as a flag: AddNewAdditional hides it, Execute
' refuses while it is hidden, and a refresh shows it again only if rows remain.
Option Compare Text
Imports System.Windows.Forms
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports NortaNix

<CLSCompliant(False)> Public Class frmApCancelReqs
    Inherits JalnoRen.GUI.frmApMaint

    ''' <summary>
    ''' Draws a checkbox on group-by rows for the selection column, whose name is
    ''' App_RequisitionInProce2. Its click event ticks or clears every row under that heading.
    ''' </summary>
    Private WithEvents chkSelectedGroupBy As New suGridCheckBoxOnGroupBy(NortaNix.SU.Fields.App_RequisitionInProce2.ToString)

    Private Sub frmApCancelReqs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both date entries get the same dictionary, keyed by data field name and holding both
        ' boxes. Dictionary.Add throws if the two boxes share a DataFieldName.
        Dim htTextBoxes As New Dictionary(Of SU.Fields, SuDateEntry)

        htTextBoxes.Add(txtToDate.DataFieldName, txtToDate)
        htTextBoxes.Add(txtFromDate.DataFieldName, txtFromDate)

        txtFromDate.ValidationInformation = htTextBoxes
        txtToDate.ValidationInformation = htTextBoxes

        SetBusinessLayer(panInner)
        grdOutstanding.CreationFilter = Me.chkSelectedGroupBy

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            ' An empty Summaries collection on band 0 marks the first load, so grouping and
            ' summaries are set up only once. Later reloads skip this step.
            If grdOutstanding.DisplayLayout.Bands(0).Summaries.Count = 0 Then
                grdOutstanding.GroupByInitialize("[caption] : [value]", False, False)
                grdOutstanding.GroupBySummariesInitialize()
            End If

            dcMainDataControl.DataFind()

            ' When the find returns no rows, the user is told and the form closes.
            If grdOutstanding.Rows.Count = 0 Then
                MessageBox.Show("There are no outstanding Requisitions.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                FormClose(False)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            ' Runs even after a logged error, so the loaded flag is stored and the busy state is
            ' cleared on every path.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try

    End Sub

    Public Overrides Function FormCancelClosing() As Boolean
        Return False
    End Function

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        grdOutstanding.Visible = False

    End Sub

    Protected Overrides Sub Execute()

        ' A hidden grid means no rows were left after the last refresh, or a new record was
        ' started.
        If Not grdOutstanding.Visible Then
            StatusMessage("There are no outstanding Requisitions.", True)
            Exit Sub
        End If

        If MessageBox.Show("Do you want to cancel the selected Requisitions?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If

        ' A separate view over the same table, so filtering it leaves the grid's own view alone.
        ' It is disposed in Finally.
        Dim TmpDataView As New DataView(grdOutstanding.DataView.Table)
        Try
            ' Keeps only ticked rows, where the selection column equals 1.
            TmpDataView.RowFilter = NortaNix.SU.Fields.App_RequisitionInProce2.ToString & "=1"
            If TmpDataView.Count = 0 Then
                StatusMessage("There are no rows selected.", True)
                Exit Sub
            End If
            ' A blank comment is replaced with the control's default text before it is sent.
            If txtComments.TextBoxText = "" Then
                txtComments.TextBoxText = txtComments.DefaultText
            End If

            Dim ResultRTN As UpdateResults = DirectCast(Me.BusLayer, AccountsPayable).ClearOutstandingRequisition(TmpDataView, txtComments.TextBoxText)

            ' The grid is hidden before the refetch and shown again only if rows remain. With zero
            ' rows, the next Execute reports that nothing is outstanding.
            grdOutstanding.Visible = False
            dcMainDataControl.DataFind()
            SaveDone(ResultRTN)
            If dcMainDataControl.EditDataSet.Tables(0).Rows.Count > 0 Then
                grdOutstanding.Visible = True
            End If

        Catch Exp As Exception
            LogError(Exp, System.Reflection.MethodBase.GetCurrentMethod().Name)
        Finally
            TmpDataView.Dispose()
        End Try

    End Sub
    Private Sub grdOutstanding_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdOutstanding.CellChange
        'to check whether we have ChangeSelect column
        If e.Cell.Column.Key = SU.Fields.App_RequisitionInProce2.ToString Then
            CellChangeSelected(e.Cell)
        End If
    End Sub
    Private Sub grdOutstanding_InitializeGroupByRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeGroupByRowEventArgs) Handles grdOutstanding.InitializeGroupByRow
        ' Colours are reapplied only for top-level group-by rows, not nested ones.
        If Not e.Row.HasParent Then
            grdOutstanding.GroupByColors()
        End If
    End Sub

    Private Sub chkSelectedGroupBy_GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GroupByCheckBoxEventArgs) Handles chkSelectedGroupBy.GroupByCheckBoxClicked
        ' Only a Checked state selects the rows. Unchecked and indeterminate both pass False.
        GridSelectAll(e.GroupByRow, (e.CheckState = CheckState.Checked))
    End Sub
    Private Sub DateTextBoxTextValidated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtToDate.TextBoxValidated, txtFromDate.TextBoxValidated

        ' A blank From date clears the band 0 purchase-date filter; otherwise it adds a >=
        ' condition with True as the last argument. A To date then adds <= with False. For
        ' example, From 1 Mar and To 31 Mar give both conditions.
        If txtFromDate.TextBoxText = "" Then
            grdOutstanding.ColumnFilterClear(SU.Fields.App_RequisitionPurchaseDate.ToString, 0)
        Else
            grdOutstanding.ColumnFilterAdd(SU.Fields.App_RequisitionPurchaseDate.ToString, 0, _
                                           Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, _
                                           DirectCast(txtFromDate, SuDateEntry).DateValue, _
                                           True)
        End If

        If txtToDate.TextBoxText <> "" Then
            grdOutstanding.ColumnFilterAdd(SU.Fields.App_RequisitionPurchaseDate.ToString, 0, _
                                           Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThanOrEqualTo, _
                                           DirectCast(txtToDate, SuDateEntry).DateValue, _
                                           False)
        End If
    End Sub

End Class
