' Maintenance form for buildings and their rooms, built on the shared HR maintenance base form. It
' answers the base class's import hooks with empty datasets for two import tools. When opened
' modally to pick a child row, it records the edited room row. Room deletions go through the base
' delete check. A module option saves, opens a room-ID move dialog, then reloads the current
' record. Text comparison makes the tool-key checks below case-insensitive.
Option Compare Text

Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinToolbars
Imports NortaNix
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports Infragistics.Win

Public Class frmHrBuildings
    Inherits frmHrMaint

#Region " Windows Form Designer generated code "

    Private Sub frmHrBuildings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.SetBusinessLayer(Me.panInner)
    End Sub

#End Region

    ''' <summary>
    ''' Import yields the empty BuildingsRoomsNew layout and Import2 the BuildingsNew layout; any
    ''' other key returns Nothing.
    ''' </summary>
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As DataSet
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                Return BusLayer.GetDataSet(SU.Procedures.Select.HumanResources_BuildingsRoomsNew.ToString())
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(SU.Procedures.Select.HumanResources_BuildingsNew.ToString())
        End Select

        Return Nothing
    End Function

    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As dsImport, ByVal ToolKey As String)
        If ToolKey = frmMaint.Tools.Import2.ToString Then
            ' Only for Import2, the import spec maps txtBuildingID to the BuildingKey field.
            dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtBuildingID, SU.Fields.BuildingKey.ToString())
        End If
    End Sub

    Private Sub grdRooms_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdRooms.AfterRowUpdate
        ' drSearchDataRow is set only when the form is modal and selecting from the child table.
        If Modal And SelectChildTable Then
            Me.drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row
        End If
    End Sub

    Private Sub grdRooms_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdRooms.ButtonClicked
        If e.Operation = ButtonPressed.Delete Then
            Me.GridDeleteTest(Me.grdRooms, e.Row)
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' Cancel at the save prompt stops here, so the move dialog never opens over unsaved
            ' edits.
            If Me.MaintSave(True, True, False) = System.Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Using frmChangeInstrStatus As New frmHrMoveRoomID
                Me.SubFormPermission(frmChangeInstrStatus)
                frmChangeInstrStatus.ShowDialog(Me)
            End Using
            ' A key of zero or less means no record is loaded, so there is nothing to refresh
            ' after the dialog closes.
            If Me.dcMainDataControl.PrimaryKey > 0 Then
                Me.dcMainDataControl.DataFind(Me.dcMainDataControl.PrimaryKey)
            End If
        Catch Ex As System.Exception
            Me.LogError(Ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
