' Maintenance form for endorsement types that overrides frmHrMaint hooks for adding, editing,
' importing and module options. Load binds the business layer to panInner. Editing points the
' endorsements grid at the current record's key. The import hooks pick a dataset and an extra
' field mapping by toolbar key. The Active checkbox can push its state to every grid row after the
' user confirms, and the module option saves, opens a dialog to move IDs, then reloads the current
' record.
Option Compare Text

Imports JalnoRen.SasControls
Imports NortaNix

Public Class frmHrEndorsementTypes
    Inherits frmHrMaint

    Private Sub frmHrEndorsementTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub
    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' New records start with Active checked. DataIsChanged is reset afterwards so that this
        ' default alone does not count as an unsaved change.
        chkActive.NewData(True, ValidationCodes.Field_Must_Not_Be_Blank_Or_Zero)
        dcMainDataControl.DataIsChanged = False
    End Sub
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Gives the grid the primary key as its batch key, which ties the child grid to the record
        ' being edited.
        grdEndorsements.BatchKey = dcMainDataControl.PrimaryKey
    End Sub
    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        Try
            ' Option Compare Text makes this key match case-insensitive. An unrecognised key, or a
            ' load that throws, falls through to return Nothing.
            Select Case ToolKey
                Case Tools.Import.ToString
                    Return BusLayer.GetDataSet(SU.Procedures.[Select].GetEndorsementTypeSpecificationImport.ToString)
                Case Tools.Import2.ToString
                    Return BusLayer.GetDataSet(SU.Procedures.[Select].GetEndorsementTypeImportList.ToString)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, ByVal ToolKey As String)
        Try
            Select Case ToolKey
                Case Tools.Import2.ToString
                    ' Only the Import2 tool adds this mapping, which binds the endorsement type
                    ' textbox to the EndorsementTypeKey field.
                    dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtEndorsementTypeID, SU.Fields.EndorsementTypeKey.ToString)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub chkActive_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkActive.CheckStateChangedByUser
        Try
            ' When the grid is empty there is no prompt, and only the record's own flag changes.
            If grdEndorsements.Rows.Count < 1 Then
            Else
                Dim activate As String
                If chkActive.Checked Then
                    activate = "activate"
                Else
                    activate = "inactivate"
                End If
                If MessageBox.Show("Do you want to " & activate & " all endorsements in this list?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Sets EndorsementTypeActiveFlag on every row to the new checked state.
                    ' Answering No leaves the rows unchanged.
                    grdEndorsements.SelectUnselectAll(SU.Fields.EndorsementTypeActiveFlag.ToString, chkActive.Checked, False, False, False)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub grdEndorsements_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles grdEndorsements.AfterRowUpdate
        Try
            ' When the form is opened modally to pick a child row, the most recently updated grid
            ' row becomes the search result.
            If Modal And SelectChildTable Then
                drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Private Sub grdEndorsements_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdEndorsements.ButtonClicked
        Try
            Select Case e.Operation
                Case ButtonPressed.Delete
                    GridDeleteTest(grdEndorsements, e.Row)
            End Select
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Dim result As DialogResult
            ' Pending changes are saved first. If that returns Cancel, the method stops, so the ID
            ' move never runs on unsaved data.
            result = MaintSave(True, True, False)
            If result = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            Using frmMoveID As New frmHrMoveEndorsementID
                SubFormPermission(frmMoveID)
                frmMoveID.ShowDialog(Me)
            End Using
            ' A primary key above zero means a record is loaded. Finding it again refreshes
            ' anything the dialog changed.
            If dcMainDataControl.PrimaryKey > 0 Then
                dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
            End If
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
End Class
