' A maintenance form for school types that binds its business layer to panInner on load and ties
' the schools grid to the main record being edited. It supplies empty datasets and extra field
' mappings for two import tools. Its module-specific option saves pending changes, opens a modal
' move dialog, then reloads the current record.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports SasBaseClasses
Imports EVDEREL.GUI
Imports NortaNix.SU

<CLSCompliant(False)> _
Public Class frmHrSchoolTypes
    Inherits frmHrMaint

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmHrSchoolTypes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        SetBusinessLayer(panInner)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        ' Each edit re-keys the schools grid to the main data control's current primary key.
        grdSchools.BatchKey = dcMainDataControl.PrimaryKey
    End Sub

    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As System.Data.DataSet
        ' Each import tool gets its own empty dataset from a different select procedure; any other
        ' tool key falls through and returns Nothing.
        Select Case ToolKey
            Case frmMaint.Tools.Import.ToString
                Return BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.selectcode_treport.ToString)
            Case frmMaint.Tools.Import2.ToString
                Return BusLayer.GetDataSet(NortaNix.SU.Procedures.Select.selectcode.ToString)
        End Select
        Return Nothing
    End Function
    Protected Overrides Sub FileImportAdditionalValues(ByVal dsImportSpecs As JalnoRen.Business.dsImport, _
                                                       ByVal ToolKey As String)
        ' Only the second import adds a mapping from txtSchoolTypeID to the school type id field.
        If ToolKey = frmMaint.Tools.Import2.ToString Then
            dsImportSpecs.ImportSpecificationFieldsAddRow(True, txtSchoolTypeID, NortaNix.SU.Fields.d_school_typeschool_type_id.ToString)
        End If
    End Sub

    Private Sub grdSchools_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) _
        Handles grdSchools.AfterRowUpdate
        ' When the form is modal and selecting from the child table, the last updated grid row
        ' becomes the search result row.
        If Modal And SelectChildTable Then
            drSearchDataRow = CType(e.Row.ListObject, DataRowView).Row
        End If
    End Sub
    Private Sub grdSchools_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) _
        Handles grdSchools.ButtonClicked
        If e.Operation = ButtonPressed.DeleteRowDelete Then
            GridDeleteTest(grdSchools, e.Row)
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' A cancelled save stops here, before the dialog opens.
            If MaintSave(True, True, False) = DialogResult.Cancel Then Exit Sub
            Dim frmSubForm As New frmHrMoveSchoolID
            SubFormPermission(frmSubForm)
            frmSubForm.ShowDialog(Me)
            ' Reloads only when a record is loaded, meaning its key is above zero, so the form
            ' shows data read after the dialog closes.
            If dcMainDataControl.PrimaryKey > 0 Then
                dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)
            End If
        Catch oExcept As Exception
            ' Errors are logged with the method name and not rethrown.
            LogError(oExcept, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
