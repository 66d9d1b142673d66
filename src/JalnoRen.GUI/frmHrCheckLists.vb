' Maintains HR checklists together with their grid of tasks, routing data access through the
' business layer bound to panInner when the form loads. Because Option Compare Text is on, the
' ToolKey string comparisons below ignore case. Saving a copy runs the base save first and then
' moves the task grid's rows into the copy's dataset. The two import tools each get their own
' blank dataset, and only the second also carries the checklist ID.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports NortaNix

<System.CLSCompliant(False)> Public Class frmHrCheckLists
#Region "Methods"
    Private Sub frmHrCheckLists_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(Me.panInner)
    End Sub
    ''' <summary>
    ''' The base save runs before the grid copy, and the grid rows go into the edit dataset table
    ''' whose name matches the grid's DataTableName. Errors are logged and not rethrown.
    ''' </summary>
    Protected Overrides Sub SaveCopy(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            MyBase.SaveCopy(e)
            ' Copy the records pertaining to the tasks grid and transfer it to a dataset
            Me.grdCheckListTasks.DataCopyToTable(e.EditDataSet.Tables(Me.grdCheckListTasks.DataTableName.ToString))
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Import gets a blank task dataset, Import2 gets a blank checklist dataset, and any other key
    ''' returns Nothing.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        If ToolKey = frmMaint.Tools.Import.ToString Then
            Return Me.BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.spHrChecklistTaskBlank.ToString)
        ElseIf ToolKey = frmMaint.Tools.Import2.ToString Then
            Return Me.BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.spHrChecklistBlank.ToString)
        End If
        Return Nothing
    End Function

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, ByVal ToolKey As String)
        ' Only Import2 maps txtCheckListID onto the Batch field of the imported rows.
        If ToolKey = frmMaint.Tools.Import2.ToString Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(True, Me.txtCheckListID, NortaNix.SU.Fields.Batch.ToString)
        End If
    End Sub
    Private Sub chkActive_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkActive.CheckStateChangedByUser
        Dim strCaption As String
        Try
            ' The user is asked only when the grid has tasks. The checkbox's new state is then
            ' written to every task's Active column.
            If Me.grdCheckListTasks.Rows.Count > 0 Then
                If Me.chkActive.Checked Then
                    strCaption = "activate"
                Else
                    strCaption = "inactivate"
                End If
                If MessageBox.Show("Do you want to " & strCaption & " all tasks in this list?", NortaNix.SystemSettings.ApplicationTitle _
                                        , MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    ' Perform the task-update in the GUI Grid
                    Me.grdCheckListTasks.SelectUnselectAll(SU.Fields.Active.ToString, Me.chkActive.Checked, False, False, False)

                End If
            End If
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub grdCheckListTasks_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdCheckListTasks.AfterRowUpdate
        ' In a modal child-table selection, the last updated task row becomes the row handed back
        ' as the search result.
        If Me.Modal And Me.SelectChildTable Then
            Me.drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row
        End If
    End Sub
    Private Sub grdCheckListTasks_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdCheckListTasks.ButtonClicked
        ' Delete clicks go through GridDeleteTest.
        If e.Operation = ButtonPressed.Delete Then
            Me.GridDeleteTest(Me.grdCheckListTasks, e.Row)
        End If
    End Sub

#End Region

End Class
