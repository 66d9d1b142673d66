Option Compare Text
Imports JalnoRen.SasControls
Imports System.Windows.Forms
Public Class frmHrPositionTypes
    '----------------------------------------------------------------------------------------------------
    '   Objects:    frmHrPositionTypes
    '   Function:   Primary form for Position Types
    '----------------------------------------------------------------------------------------------------
    '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " Form Processing Code "

    '-------------------------------------------------------------
    ' Form Loading code - you must add the control parent here
    '-------------------------------------------------------------
    Private Sub frmHrPositionTypes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(panInner)
    End Sub

    '-----------------------------------------------------------------
    '   Clear/refresh the grids when you call for a new Edit
    '-----------------------------------------------------------------
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Clear the grids and set the batch key so that they reload when the
        ' "CurrentChanged" event is raised during the DataSourceFill method
        grdPositionTitles.BatchKey = dcMainDataControl.PrimaryKey
    End Sub

#End Region
    '/////////////////////////////////////////////////////////////////////////////////////////////
#Region " FileImport "

    ''' <summary>
    ''' Import gives an empty titles dataset and Import2 an empty types dataset. Any other key falls
    ''' through and returns Nothing.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As DataSet
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                Return BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.hr_position_titles_EmptySelect.ToString)
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.hr_position_types_EmptySelect.ToString)
        End Select
    End Function

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, ByVal ToolKey As String)
        ' Only the Import import adds a specification row tying txtPositionTypeID to
        ' hr_position_type_key.
        If ToolKey = frmMaint.Tools.Import.ToString Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtPositionTypeID, _
                NortaNix.SU.Fields.hr_position_type_key.ToString)
        End If
    End Sub

#End Region
    Private Sub grdPositionTitles_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdPositionTitles.AfterRowUpdate
        'Return what was selected
        Try
            If Modal And SelectChildTable Then
                ' If the row is not a DataRowView, the cast throws and is ignored, so
                ' drSearchDataRow keeps its old value.
                drSearchDataRow = CType(e.Row.ListObject, System.Data.DataRowView).Row
            End If
        Catch ex As Exception
            'If invalid cast, just don't return anything
        End Try
    End Sub
    Private Sub grdPositionTitles_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdPositionTitles.ButtonClicked
        ' Only the Delete button is handled here; other grid buttons do nothing.
        If e.Operation = ButtonPressed.Delete Then
            GridDeleteTest(grdPositionTitles, e.Row)
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Try
            ' Pending edits are saved before the move tool opens; if the user cancels that save,
            ' the tool is not shown.
            If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Dim frm As New frmHrMovePositionTitleID()
            SubFormPermission(frm)
            frm.ShowDialog(Me)
            frm.Dispose()

            ' Reload the current record so the grid shows any moved title IDs. A key of zero or
            ' less means no record is loaded, so nothing is fetched.
            If Me.dcMainDataControl.PrimaryKey > 0 Then
                dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
            End If

        Catch ex As System.Exception
            ' Errors are logged and not rethrown, so the form stays open.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

End Class
