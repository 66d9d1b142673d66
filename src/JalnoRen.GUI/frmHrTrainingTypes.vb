' Maintains training types and their trainings on a form derived from frmHrMaint, which calls the
' overridden hooks here. With Option Compare Text, the ToolKey checks ignore case. For file
' import, the Import key yields the training-type dataset and Import2 yields the trainings dataset
' plus an extra spec field read from txtTrainingTypeID. Editing ties the grid to the current
' record's key, and the module option saves first, opens a dialog, then reloads the record.
Option Compare Text

Imports NortaNix

<CLSCompliant(False)> Public Class frmHrTrainingTypes : Inherits frmHrMaint

    Private Sub frmHrTrainingTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' if the text boxes are based off a data control.
        Me.SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' CInt throws if the primary key cannot convert to an Integer, so the grid only gets a
        ' valid batch key.
        grdTraining.BatchKey = CInt(dcMainDataControl.PrimaryKey)
    End Sub

    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                Return BusLayer.GetDataSet(SU.Procedures.[Select].GetTrainingTypesForImport.ToString)
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(SU.Procedures.[Select].GetTrainingsForImport.ToString)
            Case Else
                ' Any other tool key gives no dataset.
                Return Nothing
        End Select
    End Function

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, ByVal ToolKey As String)
        If ToolKey = frmMaint.Tools.Import2.ToString Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtTrainingTypeID, SU.Fields.TrainingTypeGridID.ToString)
        End If
    End Sub

    Private Sub grdTraining_AfterRowUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdTraining.AfterRowUpdate
        ' Put the data of the selected row into the search data row..
        If Modal And SelectChildTable Then
            ' The updated row is kept as the chosen result only when the form is a modal picker
            ' for child rows.
            drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row
        End If
    End Sub

    Private Sub grdTraining_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdTraining.ButtonClicked
        If e.Operation = SasControls.ButtonPressed.Delete Then
            ' Resulted from pressing a delete button on the grid.
            Me.GridDeleteTest(grdTraining, e.Row)
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' If the save step returns Cancel, the move dialog is never opened.
            If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Using childForm As New frmHrMoveTrainingID
                Me.SubFormPermission(childForm)
                childForm.ShowDialog(Me)
            End Using
            ' A key of zero or less skips the reload.
            If dcMainDataControl.PrimaryKey > 0 Then dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
        Catch ex As Exception
            ' Errors are logged with this method's name instead of being raised.
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
