' Maintains evaluation rating types on top of the shared frmHrMaint form, with the business layer
' bound to panInner when the form loads. Editing a record keys the ratings grid to that record.
' The import tools get an empty template dataset, and Import2 also maps a field from
' txtEvaluationRatingTypeID. The extra module option saves first, then opens the move dialog, then
' reloads the record.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.GlobalText
Imports JalnoRen.GlobalTranslations
Imports System.Data.SqlClient
Imports JalnoRen.Business

Public Class frmHrEvaluationRatings
    Inherits frmHrMaint

    Private Sub frmHrEvaluationRatingTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        SetBusinessLayer(panInner)

    End Sub

    Protected Overloads Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)

        ' The grid's BatchKey follows the main control's primary key, so the grid shows the
        ' ratings of the record being edited.
        grdEvaluationRatings.BatchKey = dcMainDataControl.PrimaryKey

    End Sub

    Protected Overloads Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet

        ' Each import tool gets its template from a different select procedure; any other tool key
        ' returns Nothing.
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                Return BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.Select_HumanResources_EvaluationRatingTypes_ByEvaluationTypeId_ForImport.ToString)
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.Select_HumanResources_EvaluationRatingTypes_ByBatchKey_ForImport.ToString)
            Case Else
                Return Nothing
        End Select

    End Function

    Protected Overloads Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, _
ByVal ToolKey As String)

        ' Option Compare Text makes this comparison ignore case.
        If ToolKey = frmMaint.Tools.Import2.ToString Then

            dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtEvaluationRatingTypeID, NortaNix.SU.Fields.evaluation_rating_type_pkey.ToString)

        End If

    End Sub

    Private Sub grdEvaluationRatings_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdEvaluationRatings.AfterRowUpdate

        ' And evaluates both operands; the updated row becomes the search result only when the
        ' form is modal and selecting a child table.
        If Modal And SelectChildTable Then
            drSearchDataRow = DirectCast(e.Row.ListObject, DataRowView).Row
        End If

    End Sub

    Private Sub grdEvaluationRatings_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdEvaluationRatings.ButtonClicked

        ' Only delete buttons are acted on here; other grid button operations are ignored.
        If e.Operation = ButtonPressed.DeleteType Then
            GridDeleteTest(grdEvaluationRatings, e.Row)
        End If

    End Sub

    Protected Overloads Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try

            'Prompt to save the record, if necessary.
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                ' Cancel at the save prompt stops here, before the dialog opens.
                Exit Sub
            End If

            Dim HrMoveEvaluationRatingID As New frmHrMoveEvaluationRatingID

            'Set security for the form.
            SubFormPermission(HrMoveEvaluationRatingID)

            'Display the form.
            HrMoveEvaluationRatingID.ShowDialog(Me)
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            HrMoveEvaluationRatingID.Dispose()

            'Refresh the record, if necessary.
            If dcMainDataControl.PrimaryKey > 0 Then
                dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
            End If

        Catch ex As Exception

            ' Errors are logged with this method's name and not rethrown.
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        End Try

    End Sub

End Class
